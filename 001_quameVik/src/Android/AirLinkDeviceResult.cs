/*
 * Link results coded 1 to 5; zero, the default value, names no member.
 */
namespace quameVik.Android
{
  public enum AirLinkDeviceResult
  {
      LANSuccess = 1,
      LANFailed = 2,
      WANSuccess = 3,
      WANFailed = 4,
      OffLine = 5
  }
}
