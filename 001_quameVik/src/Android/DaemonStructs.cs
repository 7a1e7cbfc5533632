namespace quameVik.Android
{
    /// <summary>State kept by AirRTCDaemon for the streaming daemon.</summary>
    public struct DaemonStructs
    {
    }
}
