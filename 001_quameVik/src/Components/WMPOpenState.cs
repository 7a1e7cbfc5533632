/*
 * Open states with explicit numbers in mixed decimal and hex, listed by name. By value they run
 * from 0 (undefined, the default) to 21 (0x15).
 */
namespace quameVik.Components
{
    public enum WMPOpenState
    {
        wmposBeginCodecAcquisition = 14,
        /// <summary>
        /// 0x12 is 18 and 0x13 is 19; they follow the license pair 0x10 and 0x11 (16 and 17).
        /// </summary>
        wmposBeginIndividualization = 0x12,
        wmposBeginLicenseAcquisition = 0x10,
        wmposEndCodecAcquisition = 15,
        wmposEndIndividualization = 0x13,
        wmposEndLicenseAcquisition = 0x11,
        wmposMediaChanging = 8,
        wmposMediaConnecting = 10,
        wmposMediaLoading = 11,
        wmposMediaLocating = 9,
        wmposMediaOpen = 13,
        wmposMediaOpening = 12,
        wmposMediaWaiting = 20,
        wmposOpeningUnknownURL = 0x15,
        wmposPlaylistChanged = 7,
        wmposPlaylistChanging = 1,
        wmposPlaylistConnecting = 3,
        wmposPlaylistLoading = 4,
        wmposPlaylistLocating = 2,
        wmposPlaylistOpening = 5,
        wmposPlaylistOpenNoMedia = 6,
        wmposUndefined = 0
    }
}
