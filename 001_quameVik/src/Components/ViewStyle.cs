namespace quameVik.Components
{
    /// <summary>
    /// List is 0 and is the default.
    /// </summary>
    public enum ViewStyle
    {
        /// <summary>
        /// 列表
        /// </summary>
        List = 0,
        /// <summary>
        /// 分组
        /// </summary>
        Group = 1
    }
}
