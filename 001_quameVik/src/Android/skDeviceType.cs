namespace quameVik.Android
{
    /// <summary>
    /// Values mirror MqttDeviceType one for one; keep both in step, since the same numbers identify
    /// device kinds in either enum.
    /// </summary>
    public enum skDeviceType
    {
        /// <summary>
        /// 服务器使用
        /// </summary>
        Server = -1,
        /// <summary>
        /// None is 0, the default of an unassigned field; Server at -1 is the only negative value.
        /// </summary>
        None = 0,
        Android = 1,
        Win = 2,
        Mac = 3,
        Web = 4,
        IOS = 5,
        Chrome = 6,
        Win_Daemon = 7, // 个人版守护进程 - win
        Android_Addon = 8, // 个人版增强插件 - Android
        Mac_Daemon = 9, // 个人版守护进程 - mac


        /// <summary>
        /// Within each group consecutive numbers are platform variants; numbers between groups,
        /// such as 10 to 20 or 35 to 50, are undefined and cast to unnamed values.
        /// </summary>
        Biz_Android_Daemon = 21, // 企业版守护进程 - android
        Biz_IOS = 22, // 企业版守护进程 - ios
        Biz_Win = 23, // 企业版守护进程 - win
        Biz_Mac = 24, // 企业版守护进程 - mac
        Biz_Web_Nms = 25, // 企业版守护进程 - web - nms加载
        Biz_Web = 26, // 企业版守护进程 - web - lb加载
        Biz_Android = 27, // 企业版守护进程 - android
        Biz_Win_Daemon = 28, // 企业版守护进程 - win
        Biz_Android_Daemon_Preview = 29, // 企业版守护进程 - android -- lite版

        Mirror_Android = 31, // 镜像 - android
        Mirror_IOS = 32, // 镜像 - ios

        RS_Android = 33, // 远程支持 - android
        RS_IOS = 34, // 远程支持 - ios

        RS_Common_Android = 51, // 远程支持 - 通用被控端 - android
        RS_Common_iOS = 52, // 远程支持 - 通用被控端 - ios
        RS_Common_Win = 53, // 远程支持 - 通用被控端 - win
        RS_Common_Mac = 54, // 远程支持 - 通用被控端 - mac
        
        Cast_Android = 61, // 投屏设备 - android
        Cast_IOS = 62,  // 投屏设备 - ios
        Cast_Win = 63,  // 投屏设备 
        Cast_Mac = 64,  // 投屏设备
        Cast_Web = 65,  // 投屏设备
        Cast_Android_Addon = 66,  // 投屏设备
        Cast_Android_TV = 67,  // 投屏设备

        Kid_Android_Daemon = 71, // <!--儿童版-守护进程 - android-->
        Kid_Android = 72, // <!--！！！！儿童版-客户端 - android-->
        Kid_IOS = 73, // <!--儿童版-客户端 - ios-->
        Kid_IOS_Daemon = 74, // <!--儿童版-守护进程 - ios-->
        Kid_Web_PC = 75, // <!--儿童平台-网页端 pc-->
        Kid_Web_Android = 76, // <!--儿童平台-网页端 android-->
        Kid_Web_IOS = 77, // <!--儿童平台-网页端 ios-->

        RS_Control_Android = 81, // 通用受控端
        RS_Control_IOS = 82,
        RS_Control_Win = 83,
        RS_Control_Mac = 84,
        RS_Control_Web = 85,
        Biz_Web_Embed = 86,

        RS_Man_Android = 91, // 通用被控-无人值守
        RS_Man_iOS = 92,
        RS_Man_Win = 93,
        RS_Man_Mac = 94,
        RS_No_Man_Android = 95, // 普通被控
        RS_No_Man_iOS = 96,
        RS_No_Man_Win = 97,
        RS_No_Man_Mac = 98,

        Biz_Cast_Android = 101,  // 投屏设备 - android
        CI_WWW = 111,
        /// <summary>
        /// 企业版-WEB-MDM被控端
        /// </summary>
        Biz_Web_MDM = 201,
        ClientWindows = 1001,
        ClientMac,
        AirMirror,
        AirMirrorWriteHex,
        Plugin,
        HearSun,
        Marketing,
        ClientMobile,
        unkown202021081261,
        HW_TV,
        client_unkown202103153,
        AirDroidCast,
        AirServer,
        Sunboxnosoft,
        AppIe,
        HW_Go,
        HW_Box,
        OEM_Go,
        OEM_Go2,
        OEM_Go3,
        OEM_Box,
        OEM_Box2,
        OEM_Box3,
        OEM_TV,
        OEM_TVPro,
        OEM_TV2,
        OEM_TVPro2,
        OEM_TV3,
        OEM_TVPro3,
        HW_bj060,
        HW_go053,
        HW_portable007,
        HW_portable008,
        HW_T8K,
        HW_T9K,
        HW_go008,
        HW_go007,
        HW_go372,
        HW_go703,
        HW_go701,
        HW_go702
    }
}
