using System.IO;

namespace quameVik.Android
{
    public static class PathUtil
    {
        /// <summary>Creates the folder and its parents; a failure is left to the caller's next file access.</summary>
        public static void CreateDirectoryDangerous(string strDirectory)
        {
            if (!string.IsNullOrEmpty(strDirectory) && !Directory.Exists(strDirectory))
                Directory.CreateDirectory(strDirectory);
        }
    }
}
