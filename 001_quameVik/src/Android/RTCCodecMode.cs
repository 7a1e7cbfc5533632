namespace quameVik.Android
{
    /// <summary>
    /// None is 0, the value an unassigned codec mode holds.
    /// </summary>
    public enum RTCCodecMode
    {
        /// <summary>
        /// 不设置
        /// </summary>
        None = 0,
        /// <summary>
        /// 设置编码名字
        /// </summary>
        CodecName = 1,
        /// <summary>
        /// 设置编码细节信息
        /// </summary>
        CodecDetail = 2
    }
}
