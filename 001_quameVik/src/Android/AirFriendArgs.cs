/*
 * Event data pairing a friend with the kind of event raised.
 */
using System;

namespace quameVik.Android
{
    public class AirFriendArgs : EventArgs
    {
        public AirFriend Friend;
        public AirFriendEventType EventType;
    }
}
