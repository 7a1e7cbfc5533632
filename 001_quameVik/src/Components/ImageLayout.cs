namespace quameVik.Components
{
    /// <summary>
    /// 图片布局
    /// </summary>
    public enum ImageLayout
    {
        /// <summary>
        /// 水平
        /// </summary>
        Horizontal,
        /// <summary>
        /// 垂直
        /// </summary>
        Vertical,
        /// <summary>
        /// 九宫格拉伸（默认）
        /// </summary>
        Default
    }
}
