/*
 * Timer operations 0 to 4, with Add as the zero default.
 */
namespace quameVik.Android
{
    public enum TimerOP
    {
        Add = 0,
        Get = 1,
        Stop = 2,
        Dispose = 3,
        Clear = 4
    }
}
