/*
 * Codec choices 1 to 3; Default is zero, so an unset value reads Default.
 */
namespace quameVik.Android
{
    public enum RTCCodecName
    {
        Default = 0,
        H264 = 1,
        VP8 = 2,
        VP9 = 3
    }
}
