/*
 * Five online states, with Default at zero as the unset value.
 */
namespace quameVik.Android
{
    public enum AirDeviceOnlineStatus
    {
        Default,
        Online,
        LAN,
        WAN,
        OFFLINE
    }
}
