/*
 * Score actions with explicit codes from 23 to 39; 33 and 38 are skipped.
 */
namespace quameVik.Components
{
    public enum ScoreAction
    {
        ShareWelmero = 23,
        ShareApp = 24,
        ShareFavorite = 25,
        ShareLocalListen = 26,
        ShareRadioListen = 27,
        ShareDeviceInfo = 28,
        ShareDeviceAppInfo = 29,
        ShareDeviceApp = 30,
        ShareWallpaper = 31,
        ShareRingtone = 32,
        ShareCamera = 34,
        DownloadMusic = 35,
        DownloadSoftware = 36,
        RunWelmero = 37,
        AlbumCover = 39
    }
}
