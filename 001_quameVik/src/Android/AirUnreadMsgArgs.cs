using System;

namespace quameVik.Android
{
    /// <summary>Unread message count change of the signed-in user.</summary>
    public class AirUnreadMsgArgs : EventArgs
    {
        public int Count { get; set; }

        /// <summary>The kind of messages counted.</summary>
        public AirUnreadMsgType Type { get; set; }
    }
}
