namespace quameVik.Android
{
    /// <summary>
    /// rtc 转动模式
    /// </summary>
    public enum RTCRemoteVideoRotateMode
    {
        /// <summary>
        /// 不使用转换模式
        /// </summary>
        NotUse,
        /// <summary>
        /// 自动
        /// </summary>
        Auto,
        /// <summary>
        /// End is 2, the number of modes NotUse = 0 and Auto = 1.
        /// </summary>
        End


    }
}
