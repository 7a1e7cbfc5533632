using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.Android
{
    /// <summary>File helpers of the account pictures.</summary>
    public static class UIUtils
    {
        /// <summary>The lower-case MD5 hex of a file's content; empty when there is no file.</summary>
        public static string GetFileMD5(string strPath)
        {
            if (!File.Exists(strPath))
                return string.Empty;
            using (MD5 md5 = MD5.Create())
            using (FileStream stream = File.OpenRead(strPath))
            {
                StringBuilder builder = new StringBuilder();
                foreach (byte b in md5.ComputeHash(stream))
                    builder.Append(b.ToString("x2"));
                return builder.ToString();
            }
        }

        /// <summary>Where the picture of a storage offer of the account is kept.</summary>
        public static string GetStoreImageFilePath(string strAccount, string strKind, string strFolder)
        {
            return Path.Combine(strFolder, strAccount ?? string.Empty, (strKind ?? string.Empty) + ".jpg");
        }
    }
}
