using System.IO;

namespace quameVik.Android
{
    /// <summary>File helpers of the account pictures.</summary>
    public static class UIUtils
    {
        /// <summary>The lower-case MD5 hex of a file's content; empty when there is no file.</summary>
        public static string GetFileMD5(string strPath)
        {
            return File.Exists(strPath) ? Helpers.Security.MD5(File.OpenRead(strPath), long.MaxValue) : string.Empty;
        }

        /// <summary>Where the picture of a storage offer of the account is kept.</summary>
        public static string GetStoreImageFilePath(string strAccount, string strKind, string strFolder)
        {
            return Path.Combine(strFolder, strAccount ?? string.Empty, (strKind ?? string.Empty) + ".jpg");
        }
    }
}
