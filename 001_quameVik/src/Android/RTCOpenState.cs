namespace quameVik.Android
{
    /// <summary>
    /// 打开状态
    /// </summary>
    public enum RTCOpenState
    {
        /// <summary>
        /// Unknown is -1 and None 0, so an unassigned field reads as None, not Unknown.
        /// </summary>
        Unknown = -1,
        /// <summary>
        /// 默认状态
        /// </summary>
        None =0,
        /// <summary>
        /// 开启中
        /// </summary>
        Start = 1,
        /// <summary>
        /// 暂停中
        /// </summary>
        Pause = 2,
        /// <summary>
        /// 关闭中
        /// </summary>
        Stop=3,

    }
}
