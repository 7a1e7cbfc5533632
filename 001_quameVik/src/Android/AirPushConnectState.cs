namespace quameVik.Android
{
    /// <summary>The state of the push connection to the server.</summary>
    public enum AirPushConnectState
    {
        None,
        Connecting,
        Connected,
        Disconnected,
    }
}
