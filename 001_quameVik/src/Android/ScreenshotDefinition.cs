namespace quameVik.Android
{
    /// <summary>
    /// Backed by byte, so every member must fit in 0 to 255; the VDS members use separate values
    /// (15, 35, 70) instead of reusing 3 to 5.
    /// </summary>
    public enum ScreenshotDefinition : byte
    {
        /// <summary>
        /// 压缩
        /// </summary>
        Compress = 0x00,


        /// <summary>
        /// 清晰
        /// </summary>
        Itself = 0x01,

        /// <summary>
        /// 流畅 Low resolution
        /// </summary>
        LowResolution = 0x02,

        /// <summary>
        /// 省流量
        /// </summary>
        SD = 3,

        /// <summary>
        /// 高清
        /// </summary>
        HD = 0x04,

        /// <summary>
        /// 清爽
        /// </summary>
        LD = 0X05,

        /// <summary>
        ///省流量
        /// </summary>
        VDS_SD = 35, //打开VDS时，流畅的定义为35

        /// <summary>
        ///高清
        /// </summary>
        VDS_HD = 70,

        /// <summary>
        ///清爽
        /// </summary>
        VDS_LD = 15
    }
}
