using System;

namespace quameVik.Android
{
    /// <summary>
    /// RTC错误信息（必须和RTCDll中保持一致）
    /// </summary>
    public enum RTCErrorType
    {
        /// <summary>
        /// 没有错误
        /// </summary>
        None = 0,
        /// <summary>
        /// 初始化失败
        /// </summary>
        /// 
        //初始化相关
        InitError, 
        /// <summary>
        /// 设置回调函数失败
        /// </summary>
        SetMediaCallbackError,
        /// <summary>
        /// Values from InitError on are implicit, so inserting or reordering a member shifts every
        /// later code out of step with RTCDll; this one is 3.
        /// </summary>
        SetVideoOptionsError,
        /// <summary>
        /// 启动直播失败
        /// </summary>
        StartError,



        //GetLocalSdp 相关
        GetLocalSdpError,
        /// <summary>
        /// 获取本地sdp超时
        /// </summary>
        GetLocalSdpTimeout,
        /// <summary>
        /// 设置远程sdp失败
        /// </summary>
        SetRemoteSdpError,


        //GetOfferSdp相关
        /// <summary>
        /// 获取服务端的sdp
        /// 网络差
        /// </summary>
        GetOfferSdpTimeout,
        /// <summary>
        /// Numbered 9 by position; the local ICE errors follow at 10 and 11.
        /// </summary>
        GetAnswerSdpTimeout,

        //GetLocalIce相关
        /// <summary>
        /// 获取本地ice失败（带宽不足、ice穿透，ice收集不全）
        /// </summary>
        GetLocalIceError,
        /// <summary>
        /// GetLocalIceTimeout is 11; the remote ICE group continues at 12 and 13.
        /// </summary>
        GetLocalIceTimeout,

        //GetRemoteIce相关
        /// <summary>
        /// 获取远程ice超时
        /// sdp收集包超时（采集端一直不发包）
        /// </summary>
        GetRemoteIceTimeout,
        /// <summary>设置远程ice失败 </summary>
        SetRemoteIceError,

        //通话发起状态相关
        SubscribeError,
        /// <summary>
        /// 转发达到上限
        /// </summary>
        SubscribeErrorBroadcast,
        /// <summary>
        ///注册超时
        /// </summary>
        SubscribeErrorRegister,
        /// <summary>
        /// 指令下达下达异常
        /// </summary>
        SubscribeErrorToClient,

        /// <summary>
        /// 注册超时
        /// </summary>
        RegisterTimeout ,
        /// <summary>
        /// 注册找不到
        /// </summary>
        RegisterError,

        /// <summary>
        /// The range restarts at 20001; the next three follow implicitly as 20002 to 20005, the
        /// same values those names have in RTCErrorCode.
        /// </summary>
        Exception = 20001,
        /// <summary>
        /// 一般错误
        /// </summary>
        Error = 20002,
        /// <summary>
        /// 共享内存启动失败
        /// </summary>
        ShareMemoryCreateError ,
        /// <summary>
        /// 采集端创建失败
        /// </summary>
        CaptureCreateError,
        /// <summary>
        /// 采集帧失败
        /// </summary>
        CaptureImageError
    }
}
