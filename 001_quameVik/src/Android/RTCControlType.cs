namespace quameVik.Android
{
    /// <summary>
    /// 控制类型
    /// </summary>
    public enum RTCControlType
    {
        /// <summary>
        /// 所有类型
        /// </summary>
        All = 0,
        /// <summary>
        /// 视频
        /// </summary>
        Video = 1,
        /// <summary>
        /// 音频
        /// </summary>
        Audio = 2
    }
}
