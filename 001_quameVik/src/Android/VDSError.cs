/*
 * Status codes in which zero means none. Negatives are failures, from Unknow (-1) down to
 * CantRecvImage (-14), and small positives are other states.
 */
using System;

namespace quameVik.Android
{
    public enum VDSError
    {
        CantRecvImage = -14,
        AirDroidVersionTooLow = -13,
        AndroidVersionTooLow = -12,
        /// <summary>
        /// 超过免费时
        /// </summary>
        Exit = -11,
        CameraUsedByOtherAccount = -10,
        CameraCreateFailed = -9,
        CameraDestroyed = -8,
        CameraNotOpended = -7,
        Disconnected = -6,
        RemotePermissionDenied = -5,
        WebsocketConnectFailed = -4,
        AuthTimeout = -3,
        Denied = -2,
        Unknow = -1,
        None = 0,
        VersionNotSupport = 1,
        StillAsk = 2,
        CanNotConnect = 3,
        Exception = 4,
        ServiceStateNotCorrect = 5,
        VdsInUsed = 6,
        /// <summary>
        /// Value 7 is unused between VdsInUsed and CameraPermissionDenied.
        /// </summary>
        CameraPermissionDenied = 8,
        /// <summary>
        /// These aliases share the values of None (0) and Unknow (-1), so comparing with either
        /// name gives the same result.
        /// </summary>
        VDS_OK = None,
        VDS_FAIL = Unknow,
        VDS_WEBRTC_CPURATE_E_NOT_HAVE_INIT = 9
    }
}
