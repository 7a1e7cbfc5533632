using System.IO;

namespace quameVik.CoreImage
{
    /// <summary>
    /// Paths the program uses for its files.
    /// </summary>
    public static class AppPath
    {
        /// <summary>
        /// A new, empty temporary file, made in the system's temp folder.
        /// </summary>
        public static string GetFileTempPath()
        {
            return Path.GetTempFileName();
        }
    }
}
