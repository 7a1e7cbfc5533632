/*
 * SizeChange is negative (-1), while Refresh is 1 and None 0.
 */
namespace quameVik.Android
{
    public enum RTCScreenState
    {
        None=0,
        /// <summary>
        /// 分辨率变化
        /// </summary>
        SizeChange=-1,
        Refresh=1
    }
}
