/*
 * Gives each statistics event and log category on the Android side a fixed integer code, in one
 * enum where every member has an explicit value. Because of that, reordering lines never changes a
 * code, but editing a number does. Positive members are event codes grouped into regions by
 * feature, and most regions open with a member ending in 0000. SpecialLog and the log categories
 * are negative. The enum has no Flags attribute, so its values are separate codes and OR-ing two
 * of them gives no meaningful key.
 */
namespace quameVik.Android
{
    //key字典更新需要 1. 先更新完Key值后更新StatFormater的数据 2.更新myplus2。jar 3.更新服务器
    //更新key字典后需要给后台提供最新的CN-KeySysAirMirror文件 中文的key描述需要和前端沟通
    public enum AirModelKey
    {
        /// <summary>
        /// At -9999 this member lies between zero and the log categories at -10000 to -10008. A new
        /// negative member given -9999 or a number in that block would become a second name for the
        /// same value, and ToString could then return either name.
        /// </summary>
        SpecialLog = -9999,
        #region 系统级功能
        //isFirst = false; deviceType = mouse slaveDeviceID = android airModelSet = 01(安卓系统) remark = 电脑型号(如վTCL B6D V2.0)
        None = 0,
        /// <summary>
        /// Codes 1 to 9 are the only positive members below one million, and 6 has no member.
        /// Casting 6 to AirModelKey still succeeds, but Enum.IsDefined rejects the result and
        /// ToString prints the bare number.
        /// </summary>
        AirSokcetLogin = 1,
        AirSocketReconnect = 2,
        AirSocketDeviceLink = 3,
        AirSocketRecvPush = 4,
        AirSocketFile = 5,
        ADB = 7,//isFirst=false, deviceid=0, airModel=01,stime=platform,remark=电脑机型
        ADBAirMirror = 8, //dtime=投屏时间(秒), slaveDeviceID=投屏目标设备, stime=当时使用的通道平台
        AirMirrorRecords = 9, //isFirst=false, slaveDeviceID=Android, dtime=投屏时间(秒), statusCode=成功1还失败0, airModel=01-(安卓系统), 
                              //remark=电脑机型-失败原因, stime=安卓系统版本号-手机型号
        NotActionEvent = 63000000,//统计服务器日志格式化用的
        /// <summary>
        /// This run continues from NotActionEvent in steps of one without gaps up to 63000011, so
        /// 63000012 is the next unused number in the block.
        /// </summary>
        NearbyDeviceCount = 63000001,//附近设备数统计
        ResponseAddFriendResult = 63000002,//添加好友结果统计
        IEVersion = 63000003,
        AirMirrorUseTime = 63000004, //投屏使用有效时间统计(isFirst=false, 
                                     //deviceid=自己设备ID, stime=投屏通道-会话编号, slaveDeviceID=设备唯一码-Desktop, dtime=使用时间(毫秒))
        ScreenshotUseTime = 63000005,//桌面镜像有效使用时间统计,num=使用时间(毫秒)
        AirMirrorDisconnectUseTime = 63000006,//投屏异常断开时间统计(isFirst=false, 
                                              //deviceid=自己设备ID, stime=投屏通道-会话编号, slaveDeviceID="Desktop", dtime=使用时间(毫秒))
        ScreenshotDisconnectUseTime = 63000007,//桌面镜像异常断开时间统计,num=使用时间(毫秒)
        CameraUseTime = 63000008,//前置摄像头有效使用时间统计(isFirst=false, 
                                 //deviceid=自己设备ID, stime=投屏通道-会话编号, slaveDeviceID="Desktop", dtime=使用时间(毫秒))
        CameraDisconnectUseTime = 63000009,//前置摄像头异常断开时间统计(isFirst=false, 
                                           //deviceid=自己设备ID, stime=投屏通道-会话编号, slaveDeviceID="Desktop", dtime=使用时间(毫秒))
        CameraExceptionUseTime = 63000010,//前置摄像头异常时间统计(isFirst=false, 
                                          //deviceid=自己设备ID, stime=投屏通道-会话编号, slaveDeviceID="P码流错误码", dtime=使用时间(毫秒), remark=码流文件名称)
        WebrtcAudioInitFailed = 63000011, // Airmirror启动失败
        #endregion 系统级功能

        #region 账号、登陆
        /// <summary>
        /// Login sits at 63010000, and the keys after it split login and sign-up by where they
        /// started (device list, login page, USB), so each path has its own code.
        /// </summary>
        Login = 63010000,//登录
        LoginGuide = 63010001,//登录指导 airModel加入用户是否已经登录
        AirSocketReConnecting = 63010002,//有账号连接中断后重新连接
        AirSocketReConnectingNoHint = 6310003,//无账号连接中断后重新连接（如断网后恢复连接）
        NoAccountLogin = 63010004,//匿名用户提交登录  
        NoAccountLoginUSB = 63010005,//点击快速连接里面的立刻连接按钮
        LoginInDeviceList = 63010006,//设备列表里面的登录
        LoginInLogin = 63010007,//登录界面的登录
        SignUpInLogin = 63010008,//登录界面直接点击注册
        SignUpAutoInLogin = 63010009,//登录界面输入信息以后再点击注册
        #endregion 账号、登陆

        #region 弹窗消息
        /// <summary>
        /// Popup keys are seven-digit values from 6320000 to 6320032, so they never equal the
        /// eight-digit floating-form keys from 63200000, even though both start with 632. Comparing
        /// codes as text prefixes would mix the two blocks.
        /// </summary>
        PopupNotification = 6320000,//有弹窗
        CloseSMS = 6320001,
        ReplySMS = 6320002,
        DeleteSMS = 6320003,
        SendSMSFromNotification = 6320004,
        CloseCall = 6320005,
        AcceptCall = 6320006,
        MuteCall = 6320007,
        DeclineCall = 6320008,
        DeclineAndReply = 6320009,
        CloseMissedCall = 6320010,
        CloseNotification = 6320011,//关闭弹窗消息
        GotoAirMirrorFromNotificatin = 6320012,
        DeclineAndReplySMS = 6320013,//安卓弹窗点击减号阻止发送者发短信
        QuickAction = 6320014,//安卓弹窗有快速回复
        SendDeclineSMS = 6320015,//安卓弹窗快速回复拒绝发送信息
        NotifyDismissAction = 6320016,
        NotifyBlockAction = 6320017,
        ShowAlert = 6320018,//强弹窗
        ShowNotification = 6320019,//"异常通知"
        ShowSMS = 6320020,
        ShowCall = 6320021,
        ShowNotificationWithAction = 6320022,
        ShowMissedCall = 6320023,
        /// <summary>
        /// Each call success key is its click key plus 18: AcceptCall 6320006 gives
        /// AcceptCallSuccess 6320024, and likewise Mute (6320007 to 6320025) and Decline (6320008
        /// to 6320026).
        /// </summary>
        AcceptCallSuccess = 6320024,
        MuteCallSuccess = 6320025,
        DeclineCallSuccess = 6320026,
        AllowAddFriend = 6320027,
        DenyAddFriend = 6320028,
        CloseFriendVerify = 6320029,
        SendReply = 6320030,
        SendReplyStatus = 6320031,
        DoubleClickToSMS = 6320032,
        #endregion 弹窗消息

        #region 消息中心
        //[{"slaveDeviceID":"MessageCenter","deviceType":"mouse","isFirst":false,"stime":"32001&user-page-enter","dtime":1}],
        //@{"slaveDeviceID":"MessageCenter","deviceType":"mouse","isFirst":false,"stime":"32001&user-open-forgroundpoup","dtime":1}]
        MessageCenter = 6330000,
        PhoneConnectFailureGuide = 6330001,//ANDROID连接跳转FAQ
        /// <summary>
        /// These top-menu keys (6330002, 6330003) are distinct from the similarly named SilentMode
        /// 63180003, SetSilentMode 63200023 and ShowFloatingForm 63180008, so the code depends on
        /// which menu was used.
        /// </summary>
        TopMenuSilentMode = 6330002,
        TopMenuShowFloatingForm = 6330003,
        #endregion 消息中心

        #region 个人中心
        /// <summary>
        /// This block runs 6340000 to 6340009 without gaps; AutoLoginWeb, in a later region of the
        /// same name, uses 63130000 instead.
        /// </summary>
        UserCenter = 6340000,//进入个人中心
        ManageAccount = 6340001,//形如: [{"slaveDeviceID":"UC","deviceType":"mouse","isFirst":false,"stime":"34000&user-manageAccount"}]
        GoPremium = 6340002,//博客已确认
        BuyQuata = 6340003,//博客已确认
        AddDevice = 6340004,//博客已确认
        EditAvatar = 6340005,
        GotoAirMirrorFromUserCenter = 6340006,
        UnBindDevice = 6340007,
        CancelRecurrentPay = 6340008,
        ChangeNickNameInUserCenter = 6340009,
        #endregion 个人中心

        #region 文件传送--传统
        FileTransfer = 6350000,//用户来到文件共享界面
        SendFile = 6350001,//发送文件,SlaveID为目标设备     
        SendFolder = 6350002,//文件夹发送
        DeleteTransferRecords = 6350003,
        OpenFolder = 6350004,
        RetryTransfer = 6350005,
        DownloadCloudFile = 6350006,
        CancelTransfer = 6350007,
        Neibourhood = 6350008,
        AddDeviceToFriend = 6350009,// 把附近的联系人加入到关注好友(用这属性)
        Friends = 6350010,
        AddToFriend = 6350011,//加人中心点击 加为好友按钮提交关注好友验证
        DragAnDrop = 6350012,
        SendText = 6350013,
        UploadCloud = 6350014,
        RetryUploadCloud = 6350015,//安卓端的处理
        SendScreenShot = 6350016,
        AllowTransfer = 6350017,
        DenyTransfer = 6350018,
        TrustTransfer = 6350019,
        DoubleClickRecord = 6350020,
        MyDevice = 6350021,
        AddFriend = 6350022,
        RemoveFriend = 6350023,
        RemoveAllTransferRecords = 6350024,//移除记录提示中"全部清楚"操作
        CancelRemoveTransferRecords = 6350025,//移除记录提示中取消操作
        /// <summary>
        /// 6350026, 6350028 and 6350029 have no member, so ShowSNS sits at 6350027 and
        /// SendFileByEmail at 6350030.
        /// </summary>
        ShowSNS = 6350027,
        SendFileByEmail = 6350030,
        AddAttachment = 6350031,//点击邮件添加附件按纽
        SendEmail = 6350032,
        CancelSendEmail = 6350033,//点击取消按钮
        NewEmail = 6350034,
        AddAttachmentDragAndDrop = 6350035,//把文件夹中的文件拖进写邮件的列表里
        RightMenuClick = 6350036,
        HomePage = 6350037,
        /// <summary>
        /// The social buttons get separate codes on two pages, home (6350038 to 6350040) and
        /// no-nearby (6350044 to 6350046), each triple ordered Facebook, Google, Twitter.
        /// </summary>
        FacebookInHomePage = 6350038,
        GoogleInHomePage = 6350039,
        TwitterInHomePage = 6350040,
        SelectRecentTransfer = 6350041,
        RemoveRecentTransfer = 6350042,//右键菜单所有操作统一key值
        AddFriendInTransferHistory = 6350043,//多选的时候点击“添加好友”
        FacebookInNoNearby = 6350044,
        GoogleInNoNearby = 6350045,
        TwitterInNoNearby = 6350046,
        AddFriendInNoFriend = 6350047,//和empty类似，无好友时显示的界面点击添加
        AddFriendInFriendListView = 6350048,
        ChangeNickName = 6350049,
        SaveNickName = 6350050,
        SkipChangeNickName = 6350051,
        ShowMoreTransferRecord = 6350052,
        CloseSearchGuide = 6350053,
        ConfertAddFriend = 6350054, //改变了click状态的好友将要添加时的页面
        CancelAddFriend = 6350055,//好友添加页面中的关闭按钮
        SearchNearbyDevice = 6350056,//搜索附近设备
        SearchFriends = 6350057,//搜索朋友(好友)
        ChangeFriendRemark = 6350058, 
        ClickSendButtong = 6350059,
        SendLog = 6350060,
        ClickStartAirMirror = 6350061,
        AirIMESelected = 6350062,
        AirMirrorSelected = 6350063,
        ClickSendClipBoard = 6350064,
        ClickGetClipBoard = 6350065,
        RetrySendClipBoard = 6350066,
        RetryGetClipBoard = 6350067,
        ClickAirCloud = 6350068,
        ClickFileManagement = 6350069,
        ClickBackStopSearchNearby = 6350070,
        ClickGuideStopSearchNearby = 6350071,
        ShowNearbyTransferList = 6350072,
        ClearNearbyTranserList = 6350073,
        OpenNearbyFileFolder = 6350074,
        DoubleClickNearbyTransferFile = 6350075,
        SetDeviceName = 6350076,//重命名
        #endregion 文件传送--传统

        #region 短消息
        /// <summary>
        /// SMS, call history and contacts open with 6360000, 6370000 and 6380000. Starting a new
        /// SMS has one code per origin: NewSMS 6360001, NewSMSFromCallHistroy 6370004 and
        /// NewSMSFromContact 6380001.
        /// </summary>
        SMS = 6360000,
        NewSMS = 6360001,
        DeleteSMSGroup = 6360002,// 在短信删除会话 aimodel 6360002 ,stime给明确一点 message#list_sms#delete_dialog
        AddEmotion = 6360003,
        SendSMS = 6360004,
        SendGroupSMS = 6360005,
        DeleteBatchSMS = 6360006,
        SearchSMS = 6360007,
        RetrySendSMS = 6360008,//失败短信重发发送
        #endregion 短消息

        #region 通话历史
        CallHistory = 6370000,
        AllCalls = 6370001,
        MissedCalls = 6370002,
        DeleteCall = 6370003,
        NewSMSFromCallHistroy = 6370004,
        #endregion 通话历史

        #region 联系人
        Contact = 6380000,
        NewSMSFromContact = 6380001,
        SearchContact = 6380002,
        #endregion 联系人

        #region 通知管理
        /// <summary>
        /// This block runs 6390000 to 6390012 without gaps. Its friend-verification answers use
        /// different codes from AllowAddFriend 6320027 and DenyAddFriend 6320028 in the popup
        /// block.
        /// </summary>
        Notification = 6390000,
        AllNotifications = 6390001,//修改一下公用的界面是和短信公用的
        BlackList = 6390002,//活动日志1.3.0这个地方叫：黑名单
        DeleteNotification = 6390003,
        DeleteAllNotifications = 6390004,
        AddToBlackList = 6390005,
        RemoveFromBlackList = 6390006,
        SysNotification = 6390007,
        PassFriendVerifyInSysNotification = 6390008,
        DenyFriendVerifyInSysNotification = 6390009,
        ClickSysNotificationURL = 6390010,
        RemoveSysNotification = 6390011,
        ClearAllUnreadNotification = 6390012,
        #endregion 通知管理

        #region 电脑投屏--传统
        /// <summary>
        /// 63100000 is the first eight-digit section after the seven-digit blocks; 63100004 to
        /// 63100007 have no member.
        /// </summary>
        AirMirror = 63100000,
        ScreenShot = 63100001,
        SaveScreenShotAs = 63100002,
        OpenScreenShotFolder = 63100003,
        /// <summary>
        /// Declaration order differs from value order here: SwitchInput 63100008, PressMenu
        /// 63100012, NotSupportAirMirror 63100009. With explicit values this order has no effect on
        /// the codes.
        /// </summary>
        SwitchInput = 63100008,
        PressMenu = 63100012,
        NotSupportAirMirror = 63100009,

        StillTryAirMirror = 63100010,
        NoLongerShowNotSupportAirMirror = 63100011,
        NotSupportDevice = 63100020,

        /// <summary>
        /// The mirror, screenshot and camera views each get their own copy of similar actions. For
        /// example, RecordsBegin is 63100040, 63100054 and 63100074 respectively.
        /// </summary>
        NormalModelAirMirror = 63100030,
        FullModelAirMirror = 63100031,
        FullEscExit = 63100032,
        FullRightTopExit = 63100033,
        AirMirrorCloseHint = 63100034,
        AirMirrorCloseHintNoHint = 63100035,
        AirMirrorCloseHintKeepAlive = 63100036,
        AirMirrorCloseHintDirectClose = 63100037,
        AirMirrorShowGuide = 63100038,
        AirMirrorUseNotRoot = 63100039,
        AirMirrorRecordsBegin = 63100040,
        AirMirrorRecordsSuccess = 63100041,
        AirMirrorRecordsFailure = 63100042,
        AirMirrorMoveToNewWindow = 63100043,
        AirMirrorMoveToMainWindow = 63100044,
        AirMirrorMore = 63100045,
        AirMirrorSwithResolution = 63100046,
        AirMirrorRotateScreen = 63100047,
        AirMirrorOpenRecords = 63100048,
        AirMirrorCopyToPaste = 63100049,
        AirMirrorToScreenShot = 63100050,

        ScreenShotCapture = 63100051,
        ScreenShotSaveCaptureAs = 63100052,
        ScreenShotOpenCaptureFolder = 63100053,
        ScreenShotRecordsBegin = 63100054,
        ScreenShotRecordsSuccess = 63100055,
        ScreenShotRecordsFailure = 63100056,
        ScreenShotMore = 63100057,
        ScreenShotSwithResolution = 63100058,
        ScreenShotRotateScreen = 63100059,
        ScreenShotOpenRecords = 63100060,
        ScreenShotCopyToPaste = 63100061,
        NormalModelScreenShot = 63100062,
        FullModelScreenShot = 63100063,
        ScreenShotFullEscExit = 63100064,
        ScreenShotFullRightTopExit = 63100065,
        /// <summary>
        /// 63100066 has no member, so this key follows ScreenShotFullRightTopExit 63100065 at
        /// 63100067.
        /// </summary>
        ScreenShotCloseHintDirectClose = 63100067,
        ScreenShotRefresh = 63100068,
        ScreenShotPause = 63100069,

        //[{"slaveDeviceID":"Camera","deviceType":"mouse","isFirst":false,"stime":"63100082&view_camera1006","dtime":2}
        AirMirrorToCamera = 63100070,
        /// <summary>
        /// CameraCapture 63100071 through CameraMore 63100077 are the screenshot keys plus 20, so
        /// ScreenShotCapture 63100051 maps to 63100071. There is no camera resolution key, so from
        /// CameraRotateScreen 63100078 to CameraFullRightTopExit 63100084 the offset drops to 19;
        /// for example, ScreenShotRotateScreen is 63100059.
        /// </summary>
        CameraCapture = 63100071,
        CameraSaveCaptureAs = 63100072,
        CameraOpenCaptureFolder = 63100073,
        CameraRecordsBegin = 63100074,
        CameraRecordsSuccess = 63100075,
        CameraRecordsFailure = 63100076,
        CameraMore = 63100077,
        CameraRotateScreen = 63100078,
        CameraOpenRecords = 63100079,
        CameraCopyToPaste = 63100080,
        NormalModelScreenCamera = 63100081,
        FullModelCamera = 63100082,
        CameraFullEscExit = 63100083,
        CameraFullRightTopExit = 63100084,
        CameraCloseHintDirectClose = 63100085,
        CameraFlashLight = 63100086,
        CameraSwitch = 63100087,
        CameraRefresh = 63100088,
        CameraShotPause = 63100089,
        GoEmbbed = 63100090,//会找不到，嵌入投屏窗口的属性，点击会退出全屏模式
        /// <summary>
        /// The resume, window-move, embed and close-hint keys for screenshot and camera sit at
        /// 63100091 to 63100100, away from their pause and full-screen counterparts.
        /// </summary>
        ScreenShotResume = 63100091,
        CameraResume = 63100092,
        ScreenShotMoveToNewWindow = 63100093,
        ScreenShotMoveToMainWindow = 63100094,
        ScreenShotGoEmbbed = 63100095,
        CameraMoveToNewWindow = 63100096,
        CameraMoveToMainWindow = 63100097,
        CameraGoEmbbed = 63100098,
        ScreenShotCloseHint = 63100099,
        CameraCloseHint = 63100100,
        /// <summary>
        /// Full-screen exit, zoom-in and zoom-out come in triples ordered mirror, screenshot,
        /// camera: exit 63100101 to 63100103, zoom-in 63100104 to 63100106, zoom-out 63100107 to
        /// 63100109.
        /// </summary>
        FullScreenAirMirrorExit = 63100101,
        FullScreenScreenshotExit = 63100102,
        FullScreenCameraExit = 63100103,
        FullScreenAirMirrorZoomIn = 63100104,
        FullScreenScreenshotZoomIn = 63100105,
        FullScreenCameraZoomIn = 63100106,
        FullScreenAirMirrorZoomOut = 63100107,
        FullScreenScreenshotZoomOut = 63100108,
        FullScreenCameraZoomOut = 63100109,
        USBWeb = 63100110,
        SwitchQuality = 63100111,
        FullScreenSwitchQuality = 63100112,
        VoiceVolumn = 63100115,
        LockScreen = 63100116,
        /// <summary>
        /// The three quality choices are consecutive, HD 63100117, SD 63100118 and LD 63100119,
        /// separate from the SwitchQuality keys at 63100111 and 63100112; 63100113 and 63100114
        /// have no member.
        /// </summary>
        HDQuality = 63100117,
        SDQuality = 63100118,
        LDQuality = 63100119,

        #endregion 电脑投屏--传统

        #region 电脑小工具
        /// <summary>
        /// This key has its own region, but its code falls inside the casting-tools run 63100120 to
        /// 63100141, between 63100123 and 63100125.
        /// </summary>
        ForceUsingWebsocket = 63100124,
        #endregion 电脑小工具

        #region 商店
        Store0 = 63110000,//保留业务
        Store1 = 63120000,
        #endregion 商店

        #region 个人中心
        AutoLoginWeb = 63130000,
        #endregion 个人中心
        
        #region 意见反馈 官网请求
        Feedback = 63140000,
        FeedbackHelperUrl = 63140001,
        FeedbackUploadPic = 63140002,
        FeedbackUploadPicFail = 63140003,
        FeedbackUploadLog = 63140004,
        FeedbackSubmit = 63140005,
        FeedbackClose = 63140006,
        FeedbackContinue = 63140007,
        FeedbackDeletePic = 63140008,
        FeedbackSuccHelperUrl = 63140009,
        FeedbackUploadLogFail = 63140010,
        /// <summary>
        /// FeedbackOtherUrl is declared before 63140011 and 63140012, yet its value 63141000 lies
        /// outside the 631400xx run of the other feedback keys.
        /// </summary>
        FeedbackOtherUrl = 63141000,
        FeedbackComfirmUploadPic = 63140011,
        FeedbackRetryTransfer = 63140012,
        #endregion 意见反馈

        #region 设置
        /// <summary>
        /// The settings section is one run from 63150000 to 63150033 across its nested regions;
        /// region markers do not restart numbering. So MouseMode 63150021 is followed directly by
        /// GeneralSetting 63150022. 63150010 and 63150015 have no member.
        /// </summary>
        Setting = 63150000,
        #region 常规设定
        AutoStart = 63150001,
        NoDisturb = 63150002,
        EnableSound = 63150003,
        ShowUnreadNumber = 63150004,
        GotoAirMirrorWhenClickOnNotification = 63150005,
        AutoCloseSMS = 63150006,
        ContactDisplayOrder = 63150007,
        ContactSortOrder = 63150008,
        ActionWhenTransferFail = 63150009,//传送失败后的操作
        AutoCloseNotification = 63150011,
        TrustedDeviceList = 63150012,
        FullScreenNoDisturb = 63150013,
        DontShowSMSContent = 63150014,
        CloseAirMirrorType = 63150016,
        ClipboardSync = 63150017,
        ClearAllNotificationPops = 63150018,
        EnableSpellCheck = 63150019,

        TouchMode = 63150020,
        MouseMode = 63150021,
        #endregion 常规设定

        #region 投屏控制
        GeneralSetting = 63150022,
        ControlSetting = 63150023,
        AirPlaySetting = 63150024,
        USBSetting = 63150025,
        BlutToothSetting = 63150026,
        TrustSetting = 63150027,
        #endregion 投屏控制

        About = 63150028,//关于iTong
        /// <summary>
        /// Resolution and FPS come in pairs per platform: iOS at 63150029 and 63150030, Android at
        /// 63150031 and 63150032.
        /// </summary>
        USBiOSResolution = 63150029, //USB投屏 iOS 分辨率设置
        USBiOSFPS = 63150030, //USB投屏 iOS FPS设置
        USBAndroidResolution = 63150031, //USB投屏 Android 分辨率设置
        USBAndroidFPS = 63150032, //USB投屏 Android FPS设置
        AutoConnectUSBSetting = 63150033, //投屏控制->USB->自动开启快速USB投屏
        #endregion 设置

        #region 解锁
        Unlock = 63160000,
        #endregion 解锁

        #region 附近的设备
        Nearby = 63170000,
        #endregion 附近的设备

        #region 右键菜单
        /// <summary>
        /// Context-menu keys run 63180000 to 63180008. The background-task keys nested in this
        /// region use 63190000 and 63190001, so a filter on the 6318 prefix alone misses them.
        /// </summary>
        ContextMenu = 63180000,
        ShowMainWindow = 63180001,
        GoToWeb = 63180002,//图标跳转官网
        SilentMode = 63180003,
        Logout = 63180004,
        ShowFeedBackFromMenu = 63180005,//菜单反馈意见
        CheckForUpdate = 63180006,
        Exit = 63180007,
        ShowFloatingForm = 63180008,//显示浮动窗口
        #region Android后台任务
        OpenNotifyGuidance = 63190000,//需要勾选后台任务才勾选
        OpenNotifyGuidanceNoHint = 63190001,
        #endregion Android后台任务
        #endregion 右键菜单

        #region FloatingForm浮动窗+ 
        /// <summary>
        /// Floating-form keys run 63200000 to 63200035 without gaps. Some actions here also have
        /// codes elsewhere, for example GotoAirMirrorFromFloatingForm 63200004 next to
        /// GotoAirMirrorFromNotificatin 6320012 and GotoAirMirrorFromUserCenter 6340006.
        /// </summary>
        FloatingForm = 63200000,
        DropFileInFloatingButton = 63200001,
        DropFileInFloatingForm = 63200002,
        BrowseFileInFloatingForm = 63200003,
        GotoAirMirrorFromFloatingForm = 63200004,
        CancelTransferInFloatingForm = 63200005,
        AddNearbyDeviceToFriendInFloatingForm = 63200006,
        AddFriendFromFloatingForm = 63200007,
        RemoveNotificationInFloatingForm = 63200008,
        DoubleClickMyDevice = 63200009,
        DoubleClickNearbyDevice = 63200010,
        DoubleClickFriend = 63200011,
        DoubleClickNotification = 63200012,
        SingleClickFloatingButton = 63200013,
        DoubleClickFloatingButton = 63200014,
        GotoSMSFromFloatingForm = 63200015,
        GotoCallHistoryFromFloatingForm = 63200016,
        GotoNotificationFromFloatingForm = 63200017,
        GotoMsgCenterFromFloatingForm = 63200018,
        GotoSettingFromFloatingButton = 63200019,
        CloseFloatingButton = 63200020,
        KeepFloatingButtonTopMose = 63200021,
        SetTransparency = 63200022,
        SetSilentMode = 63200023,
        GotoSettingFromFloatingForm = 63200024,
        CloseFloatingForm = 63200025,
        MyDeviceInFloatingFrom = 63200026,
        NearbyDeviceInFloatingForm = 63200027,
        FriendsInFloatingForm = 63200028,
        NotificationInFloatingForm = 63200029,
        GotoUserCenterFromFloatingForm = 63200030,
        LoginFromFloatingForm = 63200031,
        ExtendFromFloatingForm = 63200032,
        CancelFromFloatingForm = 63200033,
        BuyFromFloatingForm = 63200034,
        LogoutFloatingForm = 63200035,
        #endregion FloatingForm浮动窗

        #region USB连接向导
        /// <summary>
        /// USB wizard keys run 63210000 to 63210011 without gaps. They are separate from the USB
        /// cast keys in the 6335 section and from the USB cast purchase keys from 63980028.
        /// </summary>
        USBConnection = 63210000,
        CloseUSBConnectionForm = 63210001,
        ReinstallDriver = 63210002,
        ShowDebugModeGuideInBriefGuide = 63210003,
        ShowDebugModeGuideInConnectFail = 63210004,
        ADBAuthGuide = 63210005,
        ShowFeedbackInUSBConnectFailed = 63210006,
        RetryADBConnect = 63210007,
        ReDownloadDriver = 63210008,
        HasEnableDebugmode = 63210009,
        ConnectUSBDevice = 63210010,
        ConnectUSBDeviceEmptyAccount = 63210011,
        #endregion USB连接向导

        #region AirCloud
        /// <summary>
        /// AirCloud keys run 63230000 to 63230011 with 63230010 unused; the 6322 prefix in between
        /// belongs to the virtual keyboard declared further down.
        /// </summary>
        AirCloud = 63230000,
        BackupNow = 63230001,
        AirCloudSettingComplete = 63230002,
        AirCloudSkipSetting = 63230003,
        StartBackup = 63230004,
        CancelBackup = 63230005,
        ContinueBackup = 63230006,
        ComfirmCancelBackup = 63230007,
        CloseCacelBackup = 63230008,
        OpenBackupFolder = 63230009,
        VideoBackupUpgrade = 63230011,//视频备份升级Comfirm提示点击升级
        #endregion AirCloud

        #region 升级提示
        BuyPremium = 63980000,//购买GoPremium
        SingleFileOverSize = 3980001,
        DataFlowNotEnoughPromote = 3980002,//不足
        UpgradeInUserCenter = 3980003,//点击升级
        RenewInUserCenter = 3980004,//点击续费
        FolderTransferPromote = 3980005,
        SNSPage = 3980006,//文件传送界面ad
        VideoBackupGoPremium = 3980007,  //视频备份升级Comfirm提示点击升级     
        RemoteCamera = 63980008,//视频监控页面点击升级 
        DeviceMax = 63980009,//设备数
        DeviceMaxVIP = 3980010,//设备数 点击升至PREMIUM
        Listening = 63980011,//视频监控页面点击升级  声音等于upgrade类型 
        CocurrentLimit=63980012,
        /// <summary>
        /// Four purchase funnels take five consecutive codes each, in the order base, Buy,
        /// BuyTrial, BuyLogin, BuyCancel: RemoteCast from 63980013, CastControl from 63980018,
        /// AirPlay from 63980023, USBCast from 63980028. For example, AirPlayBuyLogin is 63980023 +
        /// 3 = 63980026.
        /// </summary>
        RemoteCast = 63980013, //remote cast弹窗阻拦
        RemoteCastBuy = 63980014, //remote cast点击立即开通按钮
        RemoteCastBuyTrial = 63980015, //remote cast点击首月免费开通
        RemoteCastBuyLogin = 63980016, //remote cast ‘立即开通’前弹登录窗口
        RemoteCastBuyCancel = 63980017, //remote cast取消
        CastControl = 63980018, //投屏控制弹窗阻拦
        CastControlBuy = 63980019, //投屏控制点击立即开通按钮
        CastControlBuyTrial = 63980020, //投屏控制点击首月免费开通
        CastControlBuyLogin = 63980021, //投屏控制‘立即开通’前弹登录窗口
        CastControlBuyCancel = 63980022, //投屏控制取消
        AirPlay = 63980023, //AirPlay弹窗阻拦
        AirPlayBuy = 63980024, //AirPlay点击立即开通按钮
        AirPlayBuyTrial = 63980025, //AirPlay点击首月免费开通
        AirPlayBuyLogin = 63980026, //AirPlay ‘立即开通’前弹登录窗口
        AirPlayBuyCancel = 63980027,  //AirPlay取消
        USBCast = 63980028, //USB投屏弹窗阻拦
        USBCastBuy = 63980029, //USB投屏点击立即开通按钮
        USBCastBuyTrial = 63980030, //USB投屏点击首月免费开通
        USBCastBuyLogin = 63980031, //USB投屏 ‘立即开通’前弹登录窗口
        USBCastBuyCancel = 63980032,  //USB投屏 取消
        BuyBluetooth=63980033, //蓝牙开通
        BuyBluetoothMore=63980034, //蓝牙开通更多
        /// <summary>
        /// Trial keys pair with a purchase key one higher: MobileTrial 63980035 with MobileBuyTrial
        /// 63980036, PCTrial 63980037 with PCBuyTrial 63980038, ShowFreeMembership 63980039 with
        /// FreeMembershipBuy 63980040.
        /// </summary>
        MobileTrial = 63980035,
        MobileBuyTrial = 63980036,
        PCTrial = 63980037,
        PCBuyTrial = 63980038,
        ShowFreeMembership = 63980039,
        FreeMembershipBuy = 63980040,
        ShowTrialSNS = 63980041,//显示工具tip中的试用页面order=1
        ShowTrialBuy = 63980042,//显示工具tip中的试用购买页面order=2
        ShowTrialFree = 63980043,//显示工具tip中的试用赠送页面order=3
        ShowTrialRemindFree = 63980044,//显示工具tip中的试用赠送页面order=3之后的order=4，用提示语句的时候做区分使用
        #endregion

        #region 还没有整日志结构的功能特性
        /// <summary>
        /// 63990001 has no member, so ChangeSize follows Other 63990000 at 63990002.
        /// </summary>
        Other = 63990000,
        ChangeSize = 63990002,
        NoDeviceGuide = 63990003,
        EnableAutoCloseEmoji = 63990004,
        RefreshJToken = 63990005,
        ExitHomePageInFileTransfer = 63990006,//首页"文件传送菜单"关闭，弹出退出首页窗口
        ExitHomePageInMsgCenter = 63990007,//首页"消息管理菜单"关闭，弹出退出首页窗口
        ExitHomePageCloseMsgCenter = 63990008,//首页"消息管理菜单"关闭，弹出退出首页窗口中"确定退出"
        ExitHomePageMinimizeMsgCenter = 63990009,//首页"消息管理菜单"关闭，弹出退出首页窗口中"最小化"
        ExitHomePageLogout = 63990010,//登出系统
        ExitHomePageExit = 639900011,//退出系统
        #endregion 还没有整日志结构的功能特性

        #region 虚拟键盘
        /// <summary>
        /// These keys run 63220000 to 63220010 without gaps. They are declared after the 6399
        /// block, but their values lie between the USB wizard (6321) and AirCloud (6323).
        /// </summary>
        AirIME = 63220000,
        AirIMEUsbSetting = 63220001,
        AirIMEManual = 63220002,
        AirIMEHowOpen = 63220003,
        AirIMENotFound = 63220004,
        AirIMEConnectFailureRetry = 63220005,
        AirIMEClose = 63220006,
        AirIMECloseWhenOpend = 63220007,
        AirIMESelectOtherIME = 63220008,
        AirIMEEmoji = 63220009,
        AirIMEReconnect = 63220010,
        #endregion 虚拟键盘

        #region 首页-游戏
        /// <summary>
        /// Games holds the 6324 prefix alone; no member uses 6325 or 6327, which lie around file
        /// management (6326).
        /// </summary>
        Games = 63240000,
        #endregion 首页-游戏

        #region 首页 - 文件管理
        /// <summary>
        /// File-management keys run 63260000 to 63260035, with 63260013 unused.
        /// </summary>
        FileManagement = 63260000,
        FileManagementRoot = 63260001,
        SearchResult = 63260002,
        MyFavourite = 63260003,
        UDisk = 63260004,
        FileSystem = 63260005,
        SystemFile = 63260006,
        SDCard = 63260007,
        ExtSDCard = 63260008,
        GoUp = 63260009,
        DetailView = 63260010,
        IconView = 63260011,
        SearchFile = 63260012,
        CopyPath = 63260014,
        PasteFromPC = 63260015,
        DownloadFromPhone = 63260016,
        NewFolder = 63260017,
        Copy = 63260018,
        Cut = 63260019,
        Paste = 63260020,
        Rename = 63260021,
        Delete = 63260022,
        TextEditor = 63260023,
        ImageViewer = 63260024,
        AddToFavourite = 63260025,
        RemoveFromFavourite = 63260026,
        RefreshFolder = 63260027,
        UploadToPhone = 63260028,//电脑中文件上传到手机
        OpenFile = 63260029,//双击点击打开文件
        DeleteInImageViewer = 63260030,//图片浏览器删除
        DownFromPhoneInImageViewer = 63260031,//图片浏览器中的下载到电脑
        ClickPhotoLibrary = 63260032,//视频备份取消时跳转相册
        ClickTransferList = 63260033,//视频备份continue时跳转传输列表
        SaveInEditor = 63260034,
        DeleteInEditor = 63260035,
        #endregion 首页 - 文件管理

        #region 首页 - 图片管理
        /// <summary>
        /// Photo keys that share an action with file management keep its last two digits, 20000
        /// higher. For example, Delete 63260022 becomes PhotoDelete 63280022, and RefreshFolder
        /// 63260027 becomes PhotoRefreshFolder 63280027; DetailView and IconView match at 63280010
        /// and 63280011 the same way.
        /// </summary>
        PhotoManagement = 63280000,
        PhotoRotateLeft = 63280001,
        PhotoRotateRight = 63280002,
        PhotoViewPrev = 63280003,
        PhotoViewNext = 63280004,
        PhotoViewZoonIn = 63280005,
        PhotoViewZoomOut = 63280006,
        PhotoViewRealSize = 63280007,
        PhotoViewSuiteSize = 63280008,
        PhotoViewExit = 63280009,
        PhotoDetailView = 63280010,
        PhotoIconView = 63280011,
        PhotoViewRotateLeft = 63280012,
        PhotoViewSave = 63280013,
        PhotoDownloadFromPhone = 63280016,
        PhotoDelete = 63280022,
        PhotoImageViewer = 63280024,
        PhotoRefreshFolder = 63280027,
        PhotoUploadToPhone = 63280028,
        #endregion 首页 - 图片管理

        #region 首页- 传送列表
        /// <summary>
        /// Whole-list actions take 63290001 to 63290003 and per-row actions take 63290004 to
        /// 63290007. RestartTransferRow has no whole-list counterpart.
        /// </summary>
        TransferList = 63290000,
        StartTransfer = 63290001,
        StopTransfer = 63290002,
        RemoveTransfer = 63290003,
        StartTransferRow = 63290004,
        RestartTransferRow = 63290005,
        StopTransferRow = 63290006,
        RemoveTransferRow = 63290007,
        #endregion 首页- 传送列表

        #region 投屏
        /// <summary>
        /// The cast section runs from 63310000 to 63310071, and 63310022 has no member.
        /// </summary>
        CastMainForm = 63310000,
        FloatingUserCenter = 63310001,
        CastGuide = 63310002,
        CloseCastGuide = 63310003,
        PassCastAuth = 63310004,
        RefuseCastAuth = 63310005,
        AlwaysPassCastAuth = 63310006,
        DefaultPassCastAuth = 63310007,
        NewCastWindow = 63310008,
        CastSetting = 63310009,
        CastVIP = 63310010,

        /// <summary>
        /// These windowed listening and microphone toggles take 63310011 to 63310018. Their
        /// full-screen forms sit in the casting-tools region at 63100126 to 63100133 in the same
        /// order, so counting one toggle across both modes needs both ranges.
        /// </summary>
        CastEnableListening = 63310011,
        CastDisableListening = 63310012,
        CastEnableAllListening = 63310013,
        CastDisableAllListening = 63310014,

        CastEnableMicrophone = 63310015,
        CastDisableMicrophone = 63310016,
        CastEnableAllMicrophone = 63310017,
        CastDisableAllMicrophone = 63310018,

        CastRotate = 63310019,
        CastFullScreen = 63310020,

        //Push buttons of control
        PressHome = 63310021,
        /// <summary>
        /// The task-list key is written in the 631000xx range, not 63310xxx like its
        /// neighbours. Queries on this button must use the value as written.
        /// </summary>
        PressTaskList = 63100022,
        PressBack = 63310023,
        PressControlCenter = 63310024,
        PressNotification = 63310025,
        SwapDown = 63310026,
        SwapUp = 63310027,
        ControlTip = 63310028,
        PinTop = 63310029,
        CancelPinTop = 63310030,
        ToAirPlaySetting= 63310031,

        /// <summary>
        /// Each full-screen button key is its windowed counterpart plus 11. For example, PressHome
        /// 63310021 gives 63310032 and ControlTip 63310028 gives 63310039; FullScreenPressTaskList
        /// takes 63310033 in this run.
        /// </summary>
        FullScreenPressHome = 63310032,
        FullScreenPressTaskList = 63310033,
        FullScreenPressBack = 63310034,
        FullScreenPressControlCenter = 63310035,
        FullScreenPressNotification = 63310036,
        FullScreenSwapDown = 63310037,
        FullScreenSwapUp = 63310038,
        FullScreenControlTip = 63310039,

        CastWWW = 63310040,
        // Advertisements
        ShowTrial = 63310041,
        GetTrial = 63310042,
        CloseTrial = 63310043,

        ShortcutKey = 63310044,
        ShortcutKeyCTRLSpace = 63310045,
        ShortcutKeyCTRLA = 63310046,
        ShortcutKeyCTRLC = 63310047,
        ShortcutKeyCTRLV = 63310048,
        ShortcutKeyCTRLX = 63310049,
        ShortcutKeyCTRLZ = 63310050,

        /// <summary>
        /// The full-screen shortcut keys are the windowed ones at 63310044 to 63310050 plus 7, in
        /// the same order.
        /// </summary>
        FullScreenShortcutKey = 63310051,
        FullScreenShortcutKeyCTRLSpace = 63310052,
        FullScreenShortcutKeyCTRLA = 63310053,
        FullScreenShortcutKeyCTRLC = 63310054,
        FullScreenShortcutKeyCTRLV = 63310055,
        FullScreenShortcutKeyCTRLX = 63310056,
        FullScreenShortcutKeyCTRLZ = 63310057,

        BluetoothGuide = 63310058,
        FullScreenBluetoothGuide = 63310059,
        CloseBluetoothGuideTopRight = 63310060,
        CloseBluetoothGuideBottomCenter = 63310061,
        StreamingChecked = 63310062,
        AirPlayChecked = 63310063,
        USBChecked = 63310064,
        GetTrialNoHint= 63310065,
        USBDebugGuide = 63310066,
        DetailUSBDebugGuide = 63310067,
        CloseDetailUSBDebugGuide = 63310068,

        /// <summary>
        /// The full-screen forms here do not use the plus-11 offset of the buttons: CastRotate is
        /// 63310019 but FullScreenRotate is 63310071.
        /// </summary>
        CloseScreen = 63310069,
        FullScreenCloseScreen = 63310070,
        FullScreenRotate = 63310071,
        #endregion 投屏

        #region 与投屏设置功能相关的操作
        /// <summary>
        /// Each cast-control platform has its own section, each opening with a key ending in 0000:
        /// Android 6332, iOS 6333, AirPlay 6334, USB 6335 and PC 6330. PC is declared last although
        /// its prefix is the lowest.
        /// </summary>
        CastAndroidControl = 63320000,
        EnableAndroidControl = 63320001,
        AndroidControlRequest = 63320002,
        AndroidControlPhoneOSLimit = 63320003,
        AndroidControlCastVersionLimit = 63320004,
        AndroidControlRefuse = 63320005,
        AndroidControlNoPermission = 63320006,
        AndroidControlNotInstall = 63320007,
        AndroidControlNeedUpgrade = 63320008,
        AndroidControlVIP = 633200009,
        AndroidControlSkipControl = 63320010,
        AndroidControlSkipControlNoHint = 63320011,
        AndroidControlEnded = 63320012,

        CastIOSControl = 63330000,
        EnableIOSControl = 63330001,
        IOSControlRequest = 63330002,
        IOSControlAutoRequest = 63330003,
        IOSControlPCVersionLimit = 63330004,
        IOSControlCastVersionLimit = 63330005,
        IOSControlNoBLE = 63330006,
        IOSControlNoBluetoothConnection = 63330007,
        IOSControlVIP = 63330008,
        /// <summary>
        /// Skip options pair with a NoHint key one higher, for example IOSSkipTouch 63330009 and
        /// IOSSkipTouchNoHint 63330010, and likewise Pointer and Lock. The Bluetooth and BLE skips
        /// at 63330015 and 63330016 have no NoHint form.
        /// </summary>
        IOSSkipTouch = 63330009,
        IOSSkipTouchNoHint = 63330010,
        IOSSkipPointer = 63330011,
        IOSSkipPointerNoHint = 63330012,
        IOSSkipLock = 63330013,
        IOSSkipLockNoHint = 63330014,
        IOSSkipBlueTooth = 63330015,
        IOSSkipBLE = 63330016,
        IOSBuyBLE = 63330017,
        IOSBluetoothGuide = 63330018,
        IOSControlEnded = 63330019,

        CastAirPlay = 63340000,
        AirPlayConnected = 63340001,
        AirPlayAutoStartEnable = 63340002,
        AirPlayAutoStartDisable = 63340003,
        AirPlayEnable = 63340004,
        AirPlayDisable = 63340005,
        AirPlayVIP = 63340006,

        CastUSB = 63350000,
        USBCastConnected = 63350001,
        USBDeviceConnected = 63350002,
        USBDeviceRemoved = 63350003,
        USBVIP = 63350004,
        USBiOSConcurrent = 63350005,
        USBAndroidConcurrent = 63350006,
        StartConnectUSB = 63350007,

        CastPC = 63300000,
        CastPCShare = 63300001,
        CastPCError = 63300002,
        WebCast = 63300003,
        #endregion 与投屏设置功能相关的操作

        #region 投屏工具
        /// <summary>
        /// The casting-tools keys run 63100120 to 63100141, with 63100124 taken by
        /// ForceUsingWebsocket in its own region.
        /// </summary>
        ScreenshotListening = 63100120,
        CameraListening = 63100121,
        FullScreenScreenshotListening = 63100122,
        FullScreenCameraListening = 63100123,

        ListeningOnWebRTCAudioFailed = 63100125,//webrtc录音失败

        FullEnableListening = 63100126,
        FullDisableListening = 63100127,
        FullEnableAllListening = 63100128,
        FullDisableAllListening = 63100129,

        FullEnableMicrophone = 63100130,
        FullDisableMicrophone = 63100131,
        FullEnableAllMicrophone = 63100132,
        FullDisableAllMicrophone = 63100133,

        FullFitScreen = 63100134,
        FullOrigin = 63100135,

        InstalliOSDriver = 63100136,
        RetryInstallAndroidDriver = 63100137,
        RetryAndroidUSBConnect = 63100138,
        RestartApp = 63100139,
        RestartPC = 63100140,
        ShowAndroidUSBDetailGuide = 63100141,
        #endregion 投屏工具

        #region 日志分类
        // Log categories and device kinds that the log calls and the device link name; they sit
        // below SpecialLog so that they never meet a statistics code.
        Normal = -10000,
        /// <summary>
        /// ERROR is upper case, so Enum.Parse or TryParse on the text "Error" fails unless case is
        /// ignored.
        /// </summary>
        ERROR = -10001,
        Android = -10002,
        Transfer = -10003,
        IdeviceAir = -10004,
        Extend = -10005,
        CordovaExtend = -10006,
        Test = -10007,
        SuperQuality = -10008,
        #endregion 日志分类

    }

}
