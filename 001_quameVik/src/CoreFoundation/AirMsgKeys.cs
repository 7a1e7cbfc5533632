namespace quameVik.CoreFoundation
{
    /// <summary>Keys of the messages the program and the phone exchange; each key is its name after AIR_MSG_KEY_, in lower case.</summary>
    public static class AirMsgKeys
    {
        public const string AIR_MSG_KEY_CONNECTID = "connectid";
        public const string AIR_MSG_KEY_FUNCTIONTYPE = "functiontype";
        public const string AIR_MSG_KEY_KEY = "key";
        public const string AIR_MSG_KEY_PLAYBACK_ACCELERATED_FRAME_DURATION = "playback_accelerated_frame_duration";
        public const string AIR_MSG_KEY_REQUEST_SENDID = "request_sendid";
        public const string AIR_MSG_KEY_SENDID = "sendid";
        public const string AIR_MSG_KEY_TYPE = "type";
        public const string AIR_MSG_KEY_VALUE = "value";
    }
}
