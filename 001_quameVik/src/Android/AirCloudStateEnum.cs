/*
 * Cloud operation states with explicit codes 0 to 6; None is zero.
 */
namespace quameVik.Android
{
    public enum AirCloudStateEnum
    {
      None = 0,
      Running = 1,
      Failure = 2,
      Complete = 3,
      Normal = 4,
      Cancel = 5,
      Setting = 6,
    }
}
