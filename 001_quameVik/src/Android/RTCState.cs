/*
 * Four states 0 to 3, with Init as the zero default.
 */
namespace quameVik.Android
{
    public enum RTCState
    {
        Init = 0,
        Starting = 1,
        Pause = 2,
        Stop = 3
    }
}
