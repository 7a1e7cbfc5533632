/*
 * Cast connection kinds coded 1 to 3; zero names no member.
 */
namespace quameVik.Android
{
    public enum AirCastConnectType
    {
        Streaming = 1,
        AirPlay = 2,
        USB = 3
    }
}
