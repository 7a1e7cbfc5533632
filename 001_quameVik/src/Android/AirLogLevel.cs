/*
 * Log levels 0 to 5; Error is an alias that shares ERROR's value of 1.
 */
namespace quameVik.Android
{
    public enum AirLogLevel
    {
        FATAL = 0,
        ERROR = 1,
        DEBUG = 2,
        Error = ERROR,
        Info = 3,
        VERBOSE = 4,
        CAUTION = 5
    }
}
