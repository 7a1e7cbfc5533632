namespace quameVik.Android
{
    /// <summary> 
    /// RTC 编码质量
    /// </summary>
    public enum RTCEncodeQuality
    {
        /// <summary>
        /// 超低延迟
        /// </summary>
        UltraLowLatency = 0,
        /// <summary>
        /// 低延迟质量好
        /// </summary>
        LowLatencyQuality,
    }
}
