namespace quameVik.Android
{
    public enum RTCQualityType
    {
        /// <summary>
        /// None is -1, so it differs from Default at 0, which an unassigned field holds; the named
        /// resolutions run P720 = 1 to P8K = 5.
        /// </summary>
        None = -1,
        /// <summary>
        /// 标准（720p）
        /// </summary>
        Default=0,
        /// <summary>
        /// 超高清
        /// </summary>
        P720=1,
        /// <summary>
        /// 1080p
        /// </summary>
        P1080=2,
        /// <summary>
        /// 2k分辨率
        /// </summary>
        P2K=3,
        /// <summary>
        /// 4k分辨率
        /// </summary>
        P4K=4,
        /// <summary>
        /// 8k分辨率
        /// </summary>
        P8K=5,
        /// <summary>
        /// 自动
        /// </summary>
        PAuto=6
    }
     
}
