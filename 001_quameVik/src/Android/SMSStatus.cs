namespace quameVik.Android
{
    /// <summary>Delivery status of a text message, with the phone's numbers.</summary>
    public enum SMSStatus
    {
        None = -1,
        Complete = 0,
        Pending = 32,
        Failed = 64
    }
}
