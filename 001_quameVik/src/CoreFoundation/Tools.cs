using System;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Small helpers of the media jobs (MediaMaster): logging, removing a stale output, running a
    /// job step, and the ringtone folder.
    /// </summary>
    internal static class Tools
    {
        public static void LOGInfo(string msg)
        {
            LogHelper.Log(msg);
        }

        public static void LOGError(string msg)
        {
            LogHelper.Log(msg);
        }

        /// <summary>
        /// Deletes the file if it is there.
        /// </summary>
        public static void EraseFile(string filePath)
        {
            if (!string.IsNullOrEmpty(filePath) && File.Exists(filePath))
            {
                File.Delete(filePath);
            }
        }

        /// <summary>
        /// Runs the step on the calling thread.
        /// </summary>
        public static void Invoke(Action action)
        {
            action();
        }

        /// <summary>
        /// The folder converted ringtones and videos are written to (made when missing).
        /// </summary>
        public static string M4rDirectory()
        {
            return Folder.CheckFolder(Path.Combine(Folder.CacheFolder, "M4r"));
        }
    }
}
