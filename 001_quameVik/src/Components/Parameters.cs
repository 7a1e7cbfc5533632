namespace quameVik.Components
{
    /// <summary>
    /// 表格控件共用的常量。
    /// </summary>
    public static class Parameters
    {
        /// <summary>
        /// 多行表头、多行单元格文字在一个字符串里的分隔符。
        /// </summary>
        public const string g_cMultiLinesSeparator = "|";
    }
}
