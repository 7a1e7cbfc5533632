using System;

namespace quameVik.CoreFoundation
{
    /// <summary>The download queue's log (through LogHelper and Common).</summary>
    public static class Logger
    {
        public static void write_log(string msg)
        {
            LogHelper.Log(msg);
        }

        public static void Error(string msg)
        {
            Common.LogException(msg, "Logger");
        }
    }
}
