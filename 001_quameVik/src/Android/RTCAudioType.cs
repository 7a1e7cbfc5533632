using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// 音频类型
    /// </summary>
    public enum RTCAudioType
    {
        /// <summary>
        /// 不采集音频
        /// </summary>
        Default = 0,
        /// <summary>
        /// 只采集麦克风音频
        /// </summary>
        Microphone = 1,
        /// <summary>
        /// 只采集系统声音
        /// </summary>
        SystemSound = 2
    }
}
