namespace quameVik.Android
{
    /// <summary>
    /// 远端设备类型
    /// </summary>
    public enum RTCRemoteDeviceType
    {
        /// <summary>
        /// 未知
        /// </summary>
        Unknown = 0,
        /// <summary>
        /// 安卓 -手机桌面
        /// </summary>
        AndroidDesktop,
        /// <summary>
        /// 安卓- 手机摄像头
        /// </summary>
        AndroidCamera,
        /// <summary>
        /// 苹果- 手机桌面
        /// </summary>
        IOSDesktop,
        /// <summary>
        /// 苹果- 手机摄像头
        /// </summary>
        IOSCamera,
        /// <summary>
        /// Windows-桌面端（pc）
        /// </summary>
        PCDesktop,
        /// <summary>
        /// Windows-桌面-摄像头
        /// </summary>
        PCCamera,
        /// <summary>
        /// web端投屏
        /// </summary>
        WebCast,
        /// <summary>
        /// End is 8, one past WebCast at 7; every member is implicit, so inserting one shifts End
        /// and each later value.
        /// </summary>
        End,
        MobilePhone = End + 1,
        MobilePhoneCamera,
        MobilePad,
        MobilePadCamera,
        MobileTablet,
        MobileTabletCamera
    }
}
