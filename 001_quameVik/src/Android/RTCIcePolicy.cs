/*
 * ICE policies 0 to 3, with RelayFirst as the zero default.
 */
namespace quameVik.Android
{
    public enum RTCIcePolicy
    {
        RelayFirst = 0,
        All = 1,
        RelayOnly = 2,
        RelayNone = 3
    }
}
