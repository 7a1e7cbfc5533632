namespace quameVik.Android
{
    /// <summary>
    /// 采集类型
    /// </summary>
    public enum RTCCaptureType
    {
        /// <summary>
        /// 采集单屏幕
        /// </summary>
        SingleScreen = 0,
        /// <summary>
        /// 全屏采集
        /// </summary>
        FullScreen = 1,
        /// <summary>
        /// 采集单窗口
        /// </summary>
        SingleWindow = 2
    }
}
