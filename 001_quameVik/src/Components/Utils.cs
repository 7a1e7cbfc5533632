namespace quameVik.Components
{
    /// <summary>
    /// 多行文字的拆分与拼接（分隔符为 Parameters.g_cMultiLinesSeparator）。
    /// </summary>
    public static class Utils
    {
        public static string[] GetStringSplit(string text)
        {
            if (text == null)
                return new string[0];
            return text.Split(new string[] { Parameters.g_cMultiLinesSeparator }, System.StringSplitOptions.None);
        }

        public static string GetJoinString(string[] lines, string separator)
        {
            return string.Join(separator, lines);
        }
    }
}
