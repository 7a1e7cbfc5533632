/*
 * Capture modes are numbered 0 to 2; End takes 3, directly after them.
 */
namespace quameVik.Android
{
    public enum RTCCaptureMode
    {
        /// <summary>
        /// 采集端（视频采集、保存端，即主控端）
        /// </summary>
        LocalCapture = 0,
        LocalProcessReceive = 1,
        RemoteProcessCapture = 2,
        End = 3

    }
}
