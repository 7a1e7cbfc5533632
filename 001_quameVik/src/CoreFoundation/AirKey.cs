namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Keys and values of the file-transfer messages (each key is its own name), and the key codes
    /// the program sends to the phone: the Android key codes, and the program's own codes for the
    /// phone's panels and keyboard switcher.
    /// </summary>
    public static class AirKey
    {
        public const string ID = "ID";
        public const string MessageCategory = "MessageCategory";
        public const string MessageContent = "MessageContent";
        public const string MessageData = "MessageData";
        public const string MessageDate = "MessageDate";
        public const string MessageID = "MessageID";
        public const string MessageProvider = "MessageProvider";
        public const string MessageReceiver = "MessageReceiver";
        public const string MessageReferenceID = "MessageReferenceID";
        public const string MessageResult = "MessageResult";
        public const string MessageRoute = "MessageRoute";
        public const string MessageRouteName = "MessageRouteName";
        public const string MessageSource = "MessageSource";
        public const string MessageTag = "MessageTag";
        public const string MessageTarget = "MessageTarget";
        public const string MessageType = "MessageType";
        public const string PackageID = "PackageID";
        public const string SourcePhoneID = "SourcePhoneID";
        public const string TargetPath = "TargetPath";
        public const string Result = "Result";

        public const string Success = "Success";
        public const string APPLICATION = "APPLICATION";
        public const string WINFORM = "WINFORM";
        public const string COMMAND = "COMMAND";
        public const string RECEIVER = "RECEIVER";

        public const int KEYCODE_HOME = 3;
        public const int KEYCODE_BACK = 4;
        public const int KEYCODE_POWER = 26;
        public const int KEYCODE_APP_SWITCH = 187;
        public const int IME_SWITCHER = 10001;
        public const int NOTIFICATION_CENTER = 10002;
        public const int CONTROL_CENTER = 10003;
    }
}
