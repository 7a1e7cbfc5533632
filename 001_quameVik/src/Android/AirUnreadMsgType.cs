namespace quameVik.Android
{
    /// <summary>What an unread count counts.</summary>
    public enum AirUnreadMsgType
    {
        NotificationFile,
        Sms,
        Notification,
        Friend,
    }
}
