namespace quameVik.Android
{
    /// <summary>
    /// vnc运行状态.
    /// </summary>
    public enum VncServerRunState
    {
        /// <summary>
        /// 状态未知.
        /// </summary>
        Unknown = 0,

        /// <summary>
        /// 开始运行.
        /// </summary>
        Run = 1,

        /// <summary>
        /// 停止.
        /// </summary>
        Stop = 2

    }
}
