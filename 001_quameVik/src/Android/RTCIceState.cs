/*
 * States run 0 to 7; Unknown is -1, so an unset field reads IceNew, not Unknown.
 */
namespace quameVik.Android
{
    public enum RTCIceState
    {
        Unknown = -1,
        IceNew = 0,
        IceChecking = 1,
        IceConnected = 2,
        IceCompleted = 3,
        IceFailed = 4,
        IceDisconnected = 5,
        IceClosed = 6,
        IceMax = 7,
    }
}
