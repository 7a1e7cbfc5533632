namespace quameVik.Android
{
    /// <summary>
    /// 手机AR功能支持类型
    /// </summary>
    public enum ARSupportState
    {
        /// <summary>
        /// 设备AR功能不支持，且手机版本低于测试版
        /// </summary>
        OldVersion = 0,

        /// <summary>
        /// 手机AR功能不支持
        /// </summary>
        NotSupport = 1,

        /// <summary>
        /// 手机支持AR功能
        /// </summary>
        Support = 2,

        /// <summary>
        /// 手机版本过老，但AR功能支持，使用2D摄像头
        /// </summary>
        OldVersion2DCamera = 3 
    }
}
