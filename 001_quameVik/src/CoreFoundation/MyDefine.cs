// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name.
namespace quameVik.CoreFoundation
{
    public static class MyDefine
    {
        public const string CzbjdJsonKey_CzbSignalVersion = "CzbjdJsonKey_CzbSignalVersion";
        public const string CzbjdJsonKey_ScreenHeight = "CzbjdJsonKey_ScreenHeight";
        public const string CzbjdJsonKey_ScreenWidth = "CzbjdJsonKey_ScreenWidth";
        public const string CzbjdJsonKey_code = "CzbjdJsonKey_code";
        public const string CzbjdJsonKey_dl = "CzbjdJsonKey_dl";
        public const string CzbjdJsonKey_error = "CzbjdJsonKey_error";
        public const string CzbjdJsonKey_flag = "CzbjdJsonKey_flag";
        public const string CzbjdJsonKey_forbidden = "CzbjdJsonKey_forbidden";
        public const string CzbjdJsonKey_id = "CzbjdJsonKey_id";
        public const string CzbjdJsonKey_isOk = "CzbjdJsonKey_isOk";
        public const string CzbjdJsonKey_jsonrpc = "CzbjdJsonKey_jsonrpc";
        public const string CzbjdJsonKey_message = "CzbjdJsonKey_message";
        public const string CzbjdJsonKey_method = "CzbjdJsonKey_method";
        public const string CzbjdJsonKey_ok = "CzbjdJsonKey_ok";
        public const string CzbjdJsonKey_params = "CzbjdJsonKey_params";
        public const string CzbjdJsonKey_result = "CzbjdJsonKey_result";
        public const string CzbjdJsonKey_status = "CzbjdJsonKey_status";
        public const string CzbjdJsonKey_webrtc = "CzbjdJsonKey_webrtc";
        public const string MqttRecvScheme = "MqttRecvScheme";
    }
}
