/*
 * Mirror modes with explicit codes out of sequence; None is 0, and the others lie between 1 and
 * 30.
 */
namespace quameVik.Android
{
    public enum AirMirrorMode
    {
        None = 0,
        RemoteControl = 24,
        VirtualDisplay = 26,
        Camera = 25,
        File = 29,
        ScreenCast = 27,
        Cast = 1,
        Mirror = 30
    }
}
