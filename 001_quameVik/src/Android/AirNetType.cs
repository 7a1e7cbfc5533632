namespace quameVik.Android
{
    /// <summary>The network a transfer runs over (TaskSocketHeader.NetInfo).</summary>
    public enum AirNetType
    {
        None,
        WiFi,
        Mobile,
        Usb
    }
}
