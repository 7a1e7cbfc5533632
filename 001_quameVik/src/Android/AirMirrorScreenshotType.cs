/*
 * Screenshot message kinds 1, 2 and 3, with Heartbeat set apart at 99.
 */
namespace quameVik.Android
{
    public enum AirMirrorScreenshotType
    {
        FullImage = 1,
        PortionImage = 2,
        Heartbeat = 99,
        Event = 3
    }
}
