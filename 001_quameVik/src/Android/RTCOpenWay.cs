namespace quameVik.Android
{
    /// <summary>
    /// None is 0, the value held before Open or Close is set.
    /// </summary>
    public enum RTCOpenWay
    {
        /// <summary>
        /// 默认状态
        /// </summary>
        None = 0,
        /// <summary>
        /// 打开
        /// </summary>
        Open = 1,
        /// <summary>
        /// 关闭
        /// </summary>
        Close = 2
    }
}
