namespace quameVik.Android
{
    /// <summary>
    /// Implicit values in declaration order, so Floating is 0 and LoginFrm is 12; adding a member
    /// anywhere but the end renumbers the ones after it.
    /// </summary>
    public enum TrialType
    {
        /// <summary>
        /// 悬浮窗试用
        /// </summary>
        Floating,
        /// <summary>
        /// 升级版试用引导页
        /// </summary>
        DialogFrm,
        /// <summary>
        /// 远程锁登陆
        /// </summary>
        RemoteLogin,
        /// <summary>
        /// 远程锁购买
        /// </summary>
        RemoteBuy,
        /// <summary>
        /// 数据线操控登陆
        /// </summary>
        ControlLogin,
        /// <summary>
        /// 数据线操控购买
        /// </summary>
        ControlBuy,
        /// <summary>
        /// AirPlay登陆
        /// </summary>
        AirPlayLogin,
        /// <summary>
        /// AirPlay购买
        /// </summary>
        AirPlayBuy,
        /// <summary>
        /// USB登陆
        /// </summary>
        USBLogin,
        /// <summary>
        /// USB购买
        /// </summary>
        USBBuy,
        /// <summary>
        /// 手机端远程取消
        /// </summary>
        MobileCancel,
        /// <summary>
        /// 电脑端远程取消
        /// </summary>
        PCCancel,
        /// <summary>
        /// 登陆窗口
        /// </summary>
        LoginFrm
    }
}
