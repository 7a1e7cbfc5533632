namespace quameVik.Android
{
    /// <summary>Kind of a notification from the phone (AirNotify.Type).</summary>
    public enum AirNotifyType
    {
        Msg = 0,
        Sms,
        Call,
        System
    }
}
