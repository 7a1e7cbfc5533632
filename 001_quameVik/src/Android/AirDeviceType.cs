/*
 * Device kinds with explicit codes: platform kinds run 0 to 7, remote support kinds 51 to 53, and
 * cast kinds 61 to 64.
 */
namespace quameVik.Android
{
  public enum AirDeviceType
  {
    None = 0,
    Android = 1,
    Windows = 2,
    Mac = 3,
    Web = 4,
    IOS = 5,

    RemoteSupport_Android = 51,
    RemoteSupport_iOS = 52,
    RemoteSupport_Windows = 53,
    Cast_Android = 61,
    Cast_iOS = 62,
    Cast_Windows = 63,
    Cast_Mac = 64,
    ChromeExtentsion = 6,
    Friend = 7,
  }
}
