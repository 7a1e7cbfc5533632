namespace quameVik.Android
{
    /// <summary>
    /// webrtc 传输类型 
    /// </summary>
    public enum RTCIceTransportType
    {
        /// <summary>
        /// webrtc不传输任何数据
        /// </summary>
        kNone = 0,
        /// <summary>
        /// webrtc只传输relay数据
        /// </summary>
        kRelay = 1,
        /// <summary>
        /// webrtc不传输host数据
        /// </summary>
        kNoHost = 2,
        /// <summary>
        /// webrtc传输所有的数据
        /// </summary>
        kAll = 3
    }
}
