/*
 * Manages an RSA key pair kept DES-encrypted, with AES.SKey, in the config INI file under section
 * "Level". It also encrypts and decrypts text in newline-separated Base64 chunks. The static
 * constructor loads the pair, creates and saves any part that is missing, and caches both in
 * fields. The cached public key feeds PublicKeyMd5, while the PrivateKey and PublicKey properties
 * reread the INI file on every access. AES.EncryptForPush and AES.DecryptForPush use
 * EncryptRSAToJava and DecryptRSAFromJava to carry their session key.
 */
using System;
using System.Text;
using System.Security.Cryptography;

namespace quameVik.Android
{
    public class RSA
    {
        /// <summary>
        /// Cached copies filled once by the static constructor; later property setters write the
        /// INI file but leave these fields as they are.
        /// </summary>
        private static string _PrivateKey;

        private static string _PublicKey;

        /// <summary>
        /// Initializes an instance of the <see cref="quameVik.Android.RSA"/> class.
        /// </summary>
        static RSA()
        {
            // Both properties read and decrypt the INI entries; an absent entry comes back empty,
            // and that triggers generation below.
            _PrivateKey = PrivateKey;
            _PublicKey = PublicKey;

            if (string.IsNullOrEmpty(_PrivateKey))
            {
                // A new pair comes from RSAEncryption and is written back, so later runs load the
                // same key.
                _PrivateKey = RSAEncryption.GenerateRSAKeys();
                PrivateKey = _PrivateKey;
            }

            if (string.IsNullOrEmpty(_PublicKey))
            {
                // The public key is derived from the private key XML, which holds both halves, so
                // the two always match after creation.
                _PublicKey = RSAEncryption.GetRSAPublicKey(_PrivateKey);
                PublicKey = _PublicKey;
            }
        }

        /// <summary>
        /// 获取私钥
        /// </summary>
        public static string PrivateKey
        {
            get 
            {
                // Reads key "PK" from section "Level" on every access and DES-decrypts it with
                // SKey as key and IV.
                string strValue = CoreFoundation.IniClass.GetIniSectionKey("Level", "PK", CoreFoundation.Folder.ConfigIniFile, 0);

                if (!string.IsNullOrEmpty(strValue))
                {
                    strValue = CoreFoundation.Common.DecryptDES(strValue, AES.SKey, AES.SKey, true);
                }

                return strValue;
            }
            set
            {
                // The value is DES-encrypted with SKey before it is stored, the inverse of the
                // getter.
                CoreFoundation.IniClass.SetIniSectionKey("Level", "PK", CoreFoundation.Common.EncryptDES(value, AES.SKey, AES.SKey), CoreFoundation.Folder.ConfigIniFile);
            }
        }

        /// <summary>
        /// 获取公钥
        /// </summary>
        public static string PublicKey
        {
            get 
            {
                string strValue = CoreFoundation.IniClass.GetIniSectionKey("Level", "K", CoreFoundation.Folder.ConfigIniFile, 0);

                if (!string.IsNullOrEmpty(strValue))
                {
                    strValue = CoreFoundation.Common.DecryptDES(strValue, AES.SKey, AES.SKey, true);
                }

                return strValue;
            }
            set
            {
                CoreFoundation.IniClass.SetIniSectionKey("Level", "K", CoreFoundation.Common.EncryptDES(value, AES.SKey, AES.SKey), CoreFoundation.Folder.ConfigIniFile);
            }
        }

        /// <summary>
        /// Gets the public key md5.
        /// </summary>
        /// <value>The public key md5.</value>
        public static string PublicKeyMd5
        {
            get
            {
                // Hashes the cached field, not a fresh INI read, so it reflects the key present
                // when the class was first used.
                return CoreFoundation.Common.GetMd5Hex(_PublicKey);
            }
        }

        /// <summary>
        /// 创建RSA
        /// </summary>
        /// <returns>The RS.</returns>
        public static RSACryptoServiceProvider CreateRSA()
        {
            CspParameters defaultParamters = new CspParameters();

            // UseMachineKeyStore keeps the provider's key container in the machine store rather
            // than the user profile.
            defaultParamters.Flags = CspProviderFlags.UseMachineKeyStore;

            return new RSACryptoServiceProvider(defaultParamters);
        }

        /// <summary>
        /// 生成公钥和密钥
        /// </summary>
        /// <returns>The RS a keys.</returns>
        public static string GenerateRSAKeys()
        {
            // ToXmlString(true) includes the private parameters, so the result can both encrypt
            // and decrypt.
            return CreateRSA().ToXmlString(true);
        }

        /// <summary>
        /// 获取RSA指定公钥
        /// </summary>
        /// <returns>The R sa public key.</returns>
        /// <param name="keys">Keys.</param>
        public static string GetRSAPublicKey(string keys)
        {
            RSACryptoServiceProvider rsa = CreateRSA();

            rsa.FromXmlString(keys);

            // ToXmlString(false) exports only modulus and exponent.
            return rsa.ToXmlString(false);
        }

        #region 加密和解密

        /// <summary>
        /// 使用RSA进行字符串加密
        /// </summary>
        /// <returns>The R sa to java.</returns>
        /// <param name="publicKey">Public key.</param>
        /// <param name="clearText">Clear text.</param>
        public static string EncryptRSAToJava(string publicKey, string clearText)
        {
            // Passes a chunk limit of 80 characters; EncryptRSA raises anything at or below 80 to
            // 80 anyway.
            int maxLen = 80;

            string result = EncryptRSA(publicKey, clearText, maxLen);

            return result;
        }

        public static string DecryptRSAFromJava(string privateKey, string cypherText)
        {
            return DecryptRSA(privateKey, cypherText);
        }

        public static string EncryptRSA(string publicKey, string clearText, int maxSize = 80)
        {
            StringBuilder builder = new StringBuilder();

            try
            {
                if (!string.IsNullOrEmpty(clearText) && !string.IsNullOrEmpty(publicKey))
                {
                    using (RSACryptoServiceProvider rsa = CreateRSA())
                    {
                        rsa.FromXmlString(publicKey);

                        if (maxSize <= 80)
                        {
                            maxSize = 80;
                        }

                        while (!string.IsNullOrEmpty(clearText))
                        {
                            string strValue = string.Empty;

                            int count = Math.Min(clearText.Length, maxSize);

                            // PKCS#1 v1.5 padding (fOAEP false) leaves KeySize/8 - 11 bytes for
                            // data. For a 1024-bit key that is 117 bytes, so 80 ASCII characters
                            // fit as they are. Eighty 3-byte UTF-8 characters (240 bytes) shrink
                            // to 39.
                            while (count > 1 && Encoding.UTF8.GetByteCount(clearText.Substring(0, count)) > rsa.KeySize / 8 - 11)
                            {
                                // Steps back two characters when the cut would land after a low
                                // surrogate, so that a surrogate pair is never split across
                                // chunks.
                                count -= (count > 2 && char.IsLowSurrogate(clearText[count - 1])) ? 2 : 1;
                            }

                            if (maxSize > 0 && clearText.Length > count)
                            {
                                strValue = clearText.Substring(0, count);
                                clearText = clearText.Substring(count);
                            }
                            else
                            {
                                strValue = clearText;
                                clearText = string.Empty;
                            }

                            byte[] dataToEncrypt = Encoding.UTF8.GetBytes(strValue);
                            // Each chunk is encrypted on its own, and random padding makes the
                            // output differ on each call even for the same text.
                            string encryptString = Convert.ToBase64String(rsa.Encrypt(dataToEncrypt, false));

                            // Every chunk, including the last, ends with "\n"; DecryptRSA splits
                            // on it.
                            builder.AppendFormat("{0}\n", encryptString);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Plaintext is left out of the log. The method returns whatever chunks it appended
                // before the exception, or an empty string for empty input or key.
                CoreFoundation.Common.LogException(string.Format("Content = {0}; EX = {1}", "(hidden)", ex.Message), "EncryptRSA");
            }

            return builder.ToString();
        }

        public static string DecryptRSA(string privateKey, string cypherText)
        {
            string strValue = string.Empty;

            StringBuilder builder = new StringBuilder();

            try
            {
                using (RSACryptoServiceProvider rsa = CreateRSA())
                {
                    rsa.FromXmlString(privateKey);

                    // The trailing "\n" yields an empty last element, and the check below skips
                    // it.
                    string[] strSource = cypherText.Split('\n');

                    for (int i = 0; i < strSource.Length; i++)
                    {
                        string temp = strSource[i];

                        if (!string.IsNullOrEmpty(temp))
                        {
                            byte[] dataByte = Convert.FromBase64String(temp);
                            // Each chunk holds whole characters, so it decodes to UTF-8 on its own
                            // before they are joined.
                            byte[] plainText = rsa.Decrypt(dataByte, false);
                            string plainString = Encoding.UTF8.GetString(plainText);

                            builder.Append(plainString);
                        }
                    }

                    strValue = builder.ToString();
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a null cypherText or a wrong key, gives an empty string;
                // the ciphertext is logged.
                CoreFoundation.Common.LogException(string.Format("Content = {0}; EX = {1}", cypherText, ex.Message), "DecryptRSA");
            }

            return strValue;
        }

        #endregion
    }
}
