namespace quameVik.Android
{
    /// <summary> 
    /// RTC 质量
    /// </summary>
    public enum RTCQuality
    {
        /// <summary>
        /// 标准
        /// </summary>
        Default = 0,
        /// <summary>
        /// 超高画质
        /// </summary>
        BestQuality = 1,
        /// <summary>
        /// 自动
        /// </summary>
        Auto = 2,
        /// <summary>
        /// 流畅
        /// </summary>
        BestSpeed = 3
    }
}
