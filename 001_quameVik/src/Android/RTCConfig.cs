namespace quameVik.Android
{
    /// <summary> 
    /// RTC 配置
    /// </summary>
    public enum RTCConfig
    {
        /// <summary>
        /// 编码格式为 VP9
        /// </summary>
        VP9 = 0,
        /// <summary>
        /// 自动段式
        /// </summary>
        Auto,
        /// <summary>
        /// 只做转发中继
        /// </summary>
        Relay,
        /// <summary>
        /// 强制CPU做编码(正常应该使用GPU编码)
        /// </summary>
        CPU
    }
}
