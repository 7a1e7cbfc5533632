using System;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Day log of the library's jobs in the log folder; errors go to the exception folder through Common.
    /// </summary>
    public static class LogHelper
    {
        public static void Log(string msg)
        {
            Common.CallWriteLog(Path.Combine(Folder.LogFolder, "Log" + DateTime.Now.ToString("yyyyMMdd") + ".txt"),
                string.Format("[{0}] {1}", DateTime.Now.ToString(Common.DATE_TIME_FORMAT2), msg));
        }

        public static void ErrorLog(string msg, Exception ex)
        {
            Common.LogException(ex, msg);
        }

        public static void LogError(Exception ex)
        {
            Common.LogException(ex, "LogHelper");
        }
    }
}
