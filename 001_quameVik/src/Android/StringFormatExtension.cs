namespace quameVik.Android
{
    public static class StringFormatExtension
    {
        /// <summary>string.Format with the text as the format.</summary>
        public static string FormatWith(this string format, params object[] args)
        {
            return string.Format(format, args);
        }
    }
}
