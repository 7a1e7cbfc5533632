/*
 * Cloud source kinds; PHONE_AUTO is 11, apart from the 0 to 2 run.
 */
namespace quameVik.Android
{
    public enum AirCloudFromType
    {
      PC_MANUAL = 0,
      PHONE_MANUAL = 1,
      PHONE_AUTO = 11,
      PC_HEARTBEAT = 2,
    }
}
