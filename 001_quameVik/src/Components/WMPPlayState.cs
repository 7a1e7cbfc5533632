/*
 * Play states with explicit values 0 to 12, listed by name rather than by number; 0 is undefined,
 * so it is the default.
 */
namespace quameVik.Components
{
    public enum WMPPlayState
    {
        wmppsBuffering = 6,
        wmppsLast = 12,
        wmppsMediaEnded = 8,
        wmppsPaused = 2,
        wmppsPlaying = 3,
        wmppsReady = 10,
        wmppsReconnecting = 11,
        wmppsScanForward = 4,
        wmppsScanReverse = 5,
        wmppsStopped = 1,
        wmppsTransitioning = 9,
        wmppsUndefined = 0,
        wmppsWaiting = 7
    }
}
