/*
 * Three transfer setting choices, implicitly 0 to 2, with FirstTry at zero.
 */
namespace quameVik.Android
{
  public enum AirCloudTranferSetting
  {
    FirstTry,
    Allow,
    Forbid,
  }
}
