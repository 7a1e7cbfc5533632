namespace quameVik.Android
{
    /// <summary>
    /// SendAndReceive is 3, the sum of OnlySend 1 and OnlyReceive 2, though the enum has no Flags
    /// attribute.
    /// </summary>
    public enum RTCDataChannelMode
    {
        /// <summary>
        /// 未开启
        /// </summary>
        NotOpen = 0,
        /// <summary>
        /// 只发送
        /// </summary>
        OnlySend = 1,
        /// <summary>
        /// 只接收
        /// </summary>
        OnlyReceive = 2,
        /// <summary>
        /// 全都支持
        /// </summary>
        SendAndReceive = 3
    }
}
