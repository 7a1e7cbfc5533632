namespace quameVik.CoreFoundation
{
    /// <summary>Parameter and reply keys of the account server's interface; each is its own name.</summary>
    public static class ServerArg
    {
        public const string account_id = "account_id";
        public const string app_version = "app_version";
        public const string app_version_int = "app_version_int";
        public const string code = "code";
        public const string device_type = "device_type";
        public const string error_code = "error_code";
        public const string lan = "lan";
        public const string mode_type = "mode_type";
        public const string utoken = "utoken";
        public const string version_code = "version_code";
    }
}
