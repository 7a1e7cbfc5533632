/*
 * Two link modes: WAN is 0 and so the default, and LAN is 1.
 */
namespace quameVik.Android
{
  public enum AirLinkMode
  {
    WAN,
    LAN
  }
}
