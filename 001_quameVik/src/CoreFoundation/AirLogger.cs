using System;

namespace quameVik.Android
{
    /// <summary>The phone layer's log: hands on to AirLog.</summary>
    public static class AirLogger
    {
        public enum Level
        {
            Debug,
            Info,
            Warn,
            Error,
        }

        public enum Target
        {
            File,
        }

        public static void Log(Level level, string tag, Target target, string msg)
        {
            AirLog.Log(string.Format("[{0}] {1}: {2}", level, tag, msg));
        }

        public static void Log(string msg, AirLogLevel level)
        {
            AirLog.Log(string.Format("[{0}] {1}", level, msg));
        }

        public static void Log(AirModelKey key, AirLogLevel level, string msg)
        {
            AirLog.Log(key, level, msg);
        }

        public static void Log(AirModelKey key, AirLogLevel level, Exception ex)
        {
            AirLog.Log(key, level, ex == null ? "" : ex.ToString());
        }

        public static void Debug(string msg)
        {
            AirLog.Log("[Debug] " + msg);
        }

        public static void Info(string format, params object[] args)
        {
            AirLog.Log("[Info] " + (args == null || args.Length == 0 ? format : string.Format(format, args)));
        }

        public static void Error(string msg, Exception ex)
        {
            AirLog.Log(string.Format("[Error] {0} {1}", msg, ex));
        }
    }
}
