namespace quameVik.Android
{
    /// <summary>
    /// 短信类型
    /// </summary>
    public enum SMSType
    {
        /// <summary>
        ///没有此类型.
        /// </summary>
        None = 0,

        /// <summary>
        /// 收件箱 
        /// </summary>
        Inbox,
        /// <summary>
        /// 已发送
            /// </summary>
        Sent,
        /// <summary>
        /// 草稿箱
            /// </summary>
        Draft,
        /// <summary>
        /// 发件箱
            /// </summary>
        Outbox,
        /// <summary>
        /// 发送失败
            /// </summary>
        Failed,
        /// <summary>
        /// 待发送列表
            /// </summary>
        Queued
    }
}
