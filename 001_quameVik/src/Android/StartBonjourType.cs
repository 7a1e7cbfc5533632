/*
 * Two Bonjour start kinds: the message center and Floating.
 */
namespace quameVik.Android
{
    public enum StartBonjourType
    {
        /// <summary>
        /// 消息中心
        /// </summary>
        MsgCenter,
        Floating
    }
}
