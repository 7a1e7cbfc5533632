using System;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.Android
{
    /// <summary>Text hashes and encodings of the remote-support requests.</summary>
    public static class StringUtil
    {
        /// <summary>The lower-case MD5 hex of the UTF-8 text.</summary>
        public static string Md5Encrypto(string strText)
        {
            using (MD5 md5 = MD5.Create())
                return ToHex(md5.ComputeHash(Encoding.UTF8.GetBytes(strText ?? string.Empty)));
        }

        internal static string ToHex(byte[] bytes)
        {
            StringBuilder builder = new StringBuilder();
            foreach (byte b in bytes)
                builder.Append(b.ToString("x2"));
            return builder.ToString();
        }
    }
}
