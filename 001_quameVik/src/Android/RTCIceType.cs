namespace quameVik.Android
{
    /// <summary>
    /// 穿透服务器的协议类型
    /// </summary>
    public enum RTCIceType
    {
        /// <summary>
        /// 穿透类型 STUN，为远端地址，需要公网ip，换算的得到的穿透类型
        /// </summary>
        Stun = 0,
        /// <summary>
        /// 穿透类型 TURN， 服务的端的ip,本地内网，非中继情况下产生
        /// </summary>
        Turn = 1
    }
}
