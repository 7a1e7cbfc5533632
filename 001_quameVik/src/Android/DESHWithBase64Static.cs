using System;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.Android
{
    /// <summary>Triple-DES (key = MD5 of the key text, ECB, PKCS7) with the result in Base64.</summary>
    public static class DESHWithBase64Static
    {
        private static TripleDES Create(string strKey)
        {
            TripleDES des = TripleDES.Create();
            using (MD5 md5 = MD5.Create())
                des.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(strKey ?? string.Empty));
            des.Mode = CipherMode.ECB;
            des.Padding = PaddingMode.PKCS7;
            return des;
        }

        public static string Encrypt(string strText, string strKey)
        {
            using (TripleDES des = Create(strKey))
            {
                byte[] data = Encoding.UTF8.GetBytes(strText ?? string.Empty);
                return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(data, 0, data.Length));
            }
        }

        public static string Decrypt(string strBase64, string strKey)
        {
            using (TripleDES des = Create(strKey))
            {
                byte[] data = Convert.FromBase64String(strBase64);
                return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(data, 0, data.Length));
            }
        }
    }
}
