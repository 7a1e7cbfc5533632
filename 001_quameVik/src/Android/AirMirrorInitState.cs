/*
 * Mirror start-up states with explicit codes: OK is zero and so the default, positive codes run 1
 * to 9 and then 12, and negative codes run from -1 down to -105.
 */
namespace quameVik.Android
{
    public enum AirMirrorInitState
    {
        Retry = -105,
        StartWebAirMirrorTimeoutToNoRoot = -15,
        RootTimeoutAndDeviceIsNotLinked = -14,
        RootTimeoutAndDeviceIsLinked = -13,
        RemotePermissionDenied = -5,
        GetUrlFailed = -2,
        Unknow = -1,
        OK = 0,
        Unsupport = 1,
        VersionUnsupport = 2,
        RootTimeout = 3,
        RootDeny = 4,
        NotRoot = 5,
        PluginNotInstalled = 6,
        StopAirMirrorFailed = 7,
        StartAirMirrorFailed = 8,
        StartWebSocketAirMirrorFailed = 9,
        AirMirrorUsed = 12
    }
}
