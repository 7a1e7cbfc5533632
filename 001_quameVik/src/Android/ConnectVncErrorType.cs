namespace quameVik.Android
{
    /// <summary>
    /// Every value is explicit and the numbers run without gaps from 0 to 38, so each reason keeps
    /// its number no matter how the members are ordered; a new reason needs an unused number.
    /// </summary>
    public enum ConnectVncErrorType
    {
        /// <summary>
        /// None is 0, the value an unassigned result holds.
        /// </summary>
        None = 0,
        Return = 1,
        NoSupportDevice = 2,
        AndroidMinNonsupport = 3,
        AndroidMaxNonsupport = 4,
        UpgradeAirDroid = 5,
        ConnectFailure = 6, // 服务器无响应
        ServerConnectFailure = 7, // 服务器无响应
        EnterpriseBlacklist = 8, // 企业安全设置
        NoSupportVnc = 9, // 旧版vnc版本不兼容
        ConnectDisconnect = 10,// 链接成功 - 失败

        FlowBeyond = 11, // 超出流量限制
        UpgradePlugin = 12, // 需要升级插件
        NotRoot = 13, // 未打开 ROOT 权限
        WillSupportAddon = 14, // 即将支持此机型
        RootDeny = 15, // 拒绝获取 Root 权限
        RootFailure = 16,
        StartAirMirrorTimeout = 17, // 启动超时
        StartAirMirrorTimeoutToNoRoot = 18, // 启动超时 - 未打开 ROOT 权限
        KillAirMirrorServiceFailure = 19, // 结束进程 - MirrorClientActivity - 会话被终止或不存在 - 其他启动失败原因，最多配一下
        StartAirMirrorServiceFailure = 20, // "startService.MirrorClientService.session.clear." + e.toString()
        StartWebSocketAirMirrorFailed = 21, // "startWebSocketAirMirror failed."
        WebsocketNotRecvImage = 22, // "Webscocket still waiting image durning transmitting p1"
        ScreenshotAuthFailed = 23, // 截屏需要授权
        ScreenshotFailure = 24, // 截屏失败，可尝试使用拍照功能
        CameraGuide = 25, // 手机屏幕不能截屏，可以使用手机摄像头
        ScreenshotNotRecvImage = 26, // websocket-mirror session="rect.v2.s"
        StartCameraFailed = 27, // 启动远程摄像头超时
        CameraPermissionDenied = 28, // 相机权限已被拒绝，无法打开摄像头
        
        #region 远程摄像头临时单纯摄像头加入
        CameraUsedByOtherAccount = 29, // 摄像头已被其他账户使用
        AirMirrorUsedByOtherAccount = 30, // 投屏已被其他账户使用
        #endregion
        NoCamera = 31, // 未检测到手机摄像头
        CameraDisable = 32, // 摄像头被禁用

        #region
        NeedVerifyPhone = 33, // 需要绑定手机验证
        MustVerifyPhone = 34, // 必须绑定手机验证
        #endregion
        /// <summary>
        /// These three have no description, so only their fixed values 35, 36 and 37 identify them.
        /// </summary>
        ScreenshotLockScreen = 35, 
        UpdateShareCode = 36,
        RemoteSupportDisconnect = 37,
        PolicyPermission = 38, // 当前设备操作，被 Android 系统限制，授权接触限制以正常使用
    }
}
