namespace quameVik.Android
{
    /// <summary>
    /// No explicit values, so each setting's number is its position; inserting or reordering
    /// members shifts the numbers of every later setting, which matters if these values are stored
    /// or sent anywhere.
    /// </summary>
    public enum SettingsType
    {
        /// <summary>
        /// 启动airdroid.
        /// </summary>
        StartAirdroid,
        /// <summary>
        /// 是否显示未读消息通知数量
        /// </summary>
        IsShowUnreadNotifyCount,

        /// <summary>
        /// 姓名排序方式
        /// </summary>
        SurnameNameSortOrder,

        /// <summary>
        /// 姓名显示方式
        /// </summary>
        SurnameNameShowOrder,

        /// <summary>
        /// 静默模式.
        /// </summary>
        SilentMode,

        /// <summary>
        /// 外部悬浮窗体自动显示.
        /// </summary>
        FloatingAutoShow,

        /// <summary>
        /// 智能输入检查
        /// </summary>
        SpellCheck,

        /// <summary>
        /// 启动快网浏览.
        /// </summary>
        QuickWeb,

        /// <summary>
        /// 快捷发送键.
        /// </summary>
        SendHotkey,

        /// <summary>
        /// AirPlay.
        /// </summary>
        AirPlayAutoRun,

        /// <summary>
        /// AirPlay.
        /// </summary>
        AirPlayStatus,

        /// <summary>
        /// 鼠标双击式
        /// </summary>
        MouseClickMode,

        /// <summary>
        /// 设备名称
        /// </summary>
        DeviceName,

        /// <summary>
        /// USB 分辨率
        /// </summary>
        USBiOSResolution,

        /// <summary>
        /// USB 分辨率
        /// </summary>
        USBAndroidResolution,

        /// <summary>
        /// USB帧率
        /// </summary>
        USBiOSFPS,

        /// <summary>
        /// USB帧率
        /// </summary>
        USBAndroidFPS
    }
}
