namespace quameVik.Android
{
    /// <summary>
    /// Members are out of numeric order and include -1 and 740, so code must compare by name or
    /// value and never by declaration position.
    /// </summary>
    public enum ProcessStatusCode
    {
        /// <summary>
        /// 操作被中断
        /// </summary>
        CancelProcess = 3,
        /// <summary>
        /// 操作失败
        /// </summary>
        FailtureProcess = -1,
        /// <summary>
        /// 操作完成
        /// </summary>
        CompletedProcess = 0,
        /// <summary>
        /// 操作需要提权
        /// </summary>
        ERROR_ELEVATION_REQUIRED = 740
    }
}
