namespace quameVik.Android
{
    public enum MqttMethodType
    {
        /// <summary>
        /// unknown is 0, the value an unassigned method field holds.
        /// </summary>
        unknown = 0,
        /// <summary>
        /// 报告设备信息
        /// </summary>
        register_addClient = 1,
        /// <summary>
        /// 客户端上线通知
        /// </summary>
        notify_online = 2,

        /// <summary>
        /// 客户端下线通知
        /// </summary>
        notify_leave = 3,

        /// <summary>
        /// 通知设备画质启动次序
        /// </summary>
        webrtc_start = 4,
        /// <summary>
        /// 做为主推端获取多个offer的 sdp
        /// </summary>
        webrtc_getSDP = 5,
        /// <summary>
        /// getSDP and setRemoteSDP at 5 and 7 carry session descriptions; getICE and setRemoteICE
        /// at 6 and 8 carry candidates.
        /// </summary>
        webrtc_getICE = 6,
        /// <summary>
        /// 见流端连接屏幕共享设备请求设置代理端基础信息（包含需要流sdp）
        /// </summary>
        webrtc_setRemoteSDP = 7,
        webrtc_setRemoteICE = 8,
        /// <summary>
        /// 屏幕镜像 第一帧截图上报
        /// </summary>
        webrtc_setFrame = 9,

        /// <summary>
        /// 设备画质关闭（app未退出）
        /// </summary>
        webrtc_stop = 10,
        /// <summary>
        /// query sits at 11 among the webrtc_ methods; every value is explicit, so re-sorting
        /// members leaves the numbers fixed.
        /// </summary>
        query = 11,
        /// <summary>
        /// 获取本设备相关分辨率信息
        /// </summary>
        webrtc_getResolution = 12,
        /// <summary>
        /// 设置设备屏幕共享的分辨率
        /// </summary>
        webrtc_setResolution = 13,
        /// <summary>
        /// 设备响应屏幕变换通知（例如：横竖屏切换）
        /// </summary>
        webrtc_setNewResolution = 14,

        /// <summary>
        /// The STUN get and set take 15 and 16, after the resolution methods at 12 to 14.
        /// </summary>
        webrtc_getStun = 15,
        webrtc_setStun = 16,
        /// <summary>
        /// 重设画质(用于重新握手，或者在代码内部断开后客服端告知服务端需要重新开始握手)
        /// </summary>
        webrtc_reset = 17,
        webrtc_apply,
        register_addClientRespond
    }
}
