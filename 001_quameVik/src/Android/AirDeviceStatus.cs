/*
 * Device connection states, implicitly numbered 0 to 9, with Default at zero.
 */
namespace quameVik.Android
{
  public enum AirDeviceStatus
  {
    Default,
    LAN,
    WAN,
    OFFLINE,
    UnKnown,
    Connecting,
    Connected,
    DeviceErrorStopped,
    DeviceOffline,
    STATUS_ONLINE
  }
}
