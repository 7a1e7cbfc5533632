namespace quameVik.Android
{
    /// <summary>
    /// 回调函数类型
    /// 必须和RTCDll中完全一致!！！！
    /// </summary>
    public enum RTCCallbackType
    {
        /// <summary>
        /// Values are implicit, None = 0 to MideaSupportedCodec = 12, and must line up with RTCDll,
        /// so a new member goes only at the end.
        /// </summary>
        None = 0,

        Message,
        ConfigParse,

        IceConnectionState,
        LocalCreateOffer,
        LocalCreateAnswer,
        LocalCreateICE,

        Error,
        /// <summary>
        /// rts 通道收到通知通知
        /// </summary>
        Notice,
        /// <summary>
        /// 直播等级心跳通知
        /// </summary>
        NoticeLiveState,
        /// <summary>
        /// RTC状态相关通知
        /// </summary>
        NoticeRTCStats,
        CameraInfo,
        /// <summary>
        /// 客户端编解码能力
        /// </summary>
        MideaSupportedCodec
    }
}
