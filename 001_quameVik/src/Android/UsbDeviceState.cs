namespace quameVik.Android
{
    /// <summary>
    /// USB设备状态.
    /// </summary>
    public enum UsbDeviceState
    {
        /// <summary>
        /// Offline is 0, so a default UsbDeviceState means offline; the iOS-specific states follow
        /// from 2 to 4.
        /// </summary>
        Offline,
        Online,
        /// <summary>
        /// iOS Jailbreak
        /// </summary>
        Jailbreak,
        /// <summary>
        /// iOS None Jailbreak
        /// </summary>
        NoneJailbreak,

        /// <summary>
        /// iOS 尚未匹配的状态.
        /// </summary>
        Unknown
    }
}
