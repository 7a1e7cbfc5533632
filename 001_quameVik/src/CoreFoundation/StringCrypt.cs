using System;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>Text encrypted with DES under a key (hex), for settings that should not be read in the file.</summary>
    public class StringCrypt
    {
        private readonly string _key;

        public StringCrypt(string key)
        {
            _key = key ?? string.Empty;
        }

        /// <summary>A key bound to this machine and user.</summary>
        public static string GetCryptKey()
        {
            return Common.GetMd5Hex(Environment.MachineName + "\\" + Environment.UserName).Substring(0, 8);
        }

        public string Encrypt(string text)
        {
            return Common.EncryptDES(text, _key, _key);
        }

        /// <summary>"" for text that is empty or was not encrypted with this key.</summary>
        public string Decrypt(string text)
        {
            return Common.DecryptDES(text, _key, _key, true);
        }
    }
}
