/*
 * Encrypts and decrypts text strings, in three schemes. The hex-string methods use
 * CoreFoundation.Common's DES helpers in ECB mode with PKCS7 padding; the user and cast variants
 * only choose which key goes in. The Rijndael methods use CBC with Base64 text and ASCII key and
 * IV strings. EncryptForPush and DecryptForPush combine that with the RSA class: a random session
 * key encrypts the content, RSA encrypts the session key, and both lengths go in front. The
 * byte-array key properties are process-wide static state that any caller can replace through
 * their setters.
 */
using System;
using System.IO;
using System.Text;
using System.Security.Cryptography;

namespace quameVik.Android
{
    public class AES
    {
        /// <summary>
        /// Backing stores for ABKey, PKey and FKKey; being static, a value assigned through a
        /// setter is seen by every later caller in the process.
        /// </summary>
        private static byte[] _ABKey = { 0x01, 0x02, 0x03, 0x04, 0x05, 0x06, 0x07, 0x08 };

        private static byte[] _PKey = { 0x21, 0x22, 0x23, 0x24, 0x25, 0x26, 0x27, 0x28 };

        private static byte[] _FKKey = { 0x31, 0x32, 0x33, 0x34, 0x35, 0x36, 0x37, 0x38 };

        /// <summary>
        /// Gets the UKey.
        /// </summary>
        /// <value>The key of the u.</value>
        public static byte[] UKey
        {
            // Encoding.Default depends on the platform's default encoding, so this byte array
            // could differ between runtimes if the string held non-ASCII characters; a new array
            // is built on each read.
            get { return Encoding.Default.GetBytes("618+ec%43"); }
        }

        /// <summary>
        /// 手机助手的KEY
        /// </summary>
        /// <value>The key of the h5.</value>
        public static byte[] H5Key
        {
            get { return Encoding.Default.GetBytes("quamevikByYe"); }
        }

        /// <summary>
        /// 静默登录token的加密秘钥
        /// </summary>
        public static string SKey
        {
            // Also used by the RSA class as both key and IV when it stores the RSA key pair in the
            // config INI file.
            get { return "166779af"; }
        }

        /// <summary>
        /// Gets the key of the K.
        /// </summary>
        /// <value>The key of the k.</value>
        public static byte[] KKey
        {
            get { return Convert.FromBase64String("Y+h8Nfoxx6RA4iCfB9WiB6kj2qZ3crvFc8dR8Ck57e0="); }
        }

        /// <summary>
        /// 当目标作为Air端的时候使用的KEY
        /// </summary>
        public static byte[] ABKey
        {
            get { return _ABKey; }
            set { _ABKey = value; }
        }

        /// <summary>
        /// 当目标作为Push端的时候使用的Key
        /// </summary>
        public static byte[] PKey
        {
            get { return _PKey; }
            set { _PKey = value; }
        }

        /// <summary>
        /// 默认的加密的Key
        /// </summary>
        public static byte[] FKKey
        {
            get { return _FKKey; }
            set { _FKKey = value; }
        }

        /// <summary>
        /// Initializes an instance of the <see cref="quameVik.Android.AES"/> class.
        /// </summary>
        static AES()
        {
            //如果不是AirDroid的
            if (!CoreFoundation.Folder.IsAirDroid)
            {
                // Runs once, before the first use of any AES member: when the flag read from
                // CoreFoundation.Folder is false, ABKey starts from this array instead of the one
                // in its field initializer.
                _ABKey = new byte[] { 0x11, 0x12, 0x13, 0x14, 0x15, 0x16, 0x17, 0x18 };
            }
        }

        /// <summary>
        /// 解密字符串
        /// </summary>
        /// <param name="strContent">String content.</param>
        /// <param name="arrKey">Arr key.</param>
        /// <param name="arrIV">Arr I.</param>
        public static string DecryptFromHexString(string strContent, byte[] arrKey = null, byte[] arrIV = null)
        {
            // Returns an empty string for null or empty input, when decryption throws, or when
            // DecryptDES gives null.
            string strValue = string.Empty;

            if (!string.IsNullOrEmpty(strContent))
            {
                try
                {
                    if (arrKey == null)
                    {
                        // A missing key or IV falls back to CoreFoundation.Common.RgbKey, so a
                        // call with no arguments uses that one array for both.
                        arrKey = CoreFoundation.Common.RgbKey;
                    }

                    if (arrIV == null)
                    {
                        arrIV = CoreFoundation.Common.RgbKey;
                    }

                    // The input must be hex text; it becomes bytes first, then DES-decrypts, and
                    // the result is read as UTF-8.
                    byte[] bContent = CoreFoundation.Common.DecryptDES(CoreFoundation.Common.FromHexString(strContent), arrKey, arrIV, CipherMode.ECB, PaddingMode.PKCS7);

                    if (bContent != null)
                    {
                        strValue = Encoding.UTF8.GetString(bContent);
                    }
                }
                catch (Exception ex)
                {
                    // The error only goes to the console, and the caller gets the empty string.
                    Console.WriteLine(ex.ToString());
                }
            }

            return strValue;
        }

        /// <summary>
        /// 根据User的密钥解密
        /// </summary>
        /// <returns>The hex string for user.</returns>
        /// <param name="strContent">String content.</param>
        public static string DecryptFromHexStringForUser(string strContent)
        {
            return DecryptFromHexString(strContent, AES.UKey, AES.UKey);
        }

        /// <summary>
        /// 加密字符串
        /// </summary>
        /// <param name="strContent">String content.</param>
        /// <param name="arrKey">Arr key.</param>
        /// <param name="arrIV">Arr I.</param>
        public static string EncryptToHexString(string strContent, byte[] arrKey = null, byte[] arrIV = null)
        {
            // Unlike the decrypt path, an empty input or a failed encryption hands back the
            // original plaintext, not an empty string.
            string strValue = strContent;

            if (!string.IsNullOrEmpty(strContent))
            {
                try
                {
                    if (arrKey == null)
                    {
                        arrKey = CoreFoundation.Common.RgbKey;
                    }

                    if (arrIV == null)
                    {
                        arrIV = CoreFoundation.Common.RgbKey;
                    }

                    // UTF-8 bytes are DES-encrypted and turned into hex, so the output is the
                    // inverse of DecryptFromHexString under the same key and IV.
                    strValue = CoreFoundation.Common.ToHexString(CoreFoundation.Common.EncryptDES(Encoding.UTF8.GetBytes(strContent), arrKey, arrIV, CipherMode.ECB, PaddingMode.PKCS7));
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.ToString());
                }
            }

            return strValue;
        }

        /// <summary>
        /// 根据User的密钥加密
        /// </summary>
        /// <returns>The hex string for user.</returns>
        /// <param name="strContent">String content.</param>
        public static string EncryptToHexStringForUser(string strContent)
        {
            // UKey serves as both key and IV, matching DecryptFromHexStringForUser.
            return EncryptToHexString(strContent, AES.UKey, AES.UKey);
        }

        /// <summary>
        /// 通过索引重组位置
        /// </summary>
        /// <returns>The string by index.</returns>
        /// <param name="a">The alpha component.</param>
        /// <param name="i">The index.</param>
        private static string ReorderStringByIndex(string a, int i)
        {
            // Takes i characters at evenly spaced offsets within a.
            if (string.IsNullOrEmpty(a))
            {
                return string.Empty;
            }

            // With a of length 32 and i of 16 the interval is 2. If a is shorter than i the
            // interval is 0, and the modulo below throws DivideByZeroException. An i of 0 throws
            // on this division.
            int iInterval = a.Length / i;

            StringBuilder builder = new StringBuilder();

            for (int j = 0; j < i; j++)
            {
                // Interval 2 gives offsets 0, 3, 4, 7, 8, 11 and so on, taking one character from
                // each block of size interval. The largest offset is at most i*interval-1, so it
                // stays inside the string.
                int iIndex = (j * iInterval) + j % iInterval;

                builder.Append(a[iIndex]);
            }

            return builder.ToString();
        }

        /// <summary>
        /// 获取一个密码key
        /// </summary>
        /// <returns>The key by lh.</returns>
        /// <param name="a">The alpha component.</param>
        /// <param name="b">The blue component.</param>
        private static string GetKeyByLH(string a, string b)
        {
            if (string.IsNullOrEmpty(a) || string.IsNullOrEmpty(b))
            {
                return string.Empty;
            }

            // 16 hex characters become 8 bytes and 8 become 4, so b's bytes repeat twice across
            // a's. Both strings must be hex text at least 16 and 8 characters long.
            string aGit = ReorderStringByIndex(a, 16);
            string bGit = ReorderStringByIndex(b, 8);

            byte[] aData = CoreFoundation.Common.FromHexString(aGit);
            byte[] bData = CoreFoundation.Common.FromHexString(bGit);

            byte[] result = new byte[aData.Length];
            int j = 0;

            for (int i = 0; i < aData.Length; i++)
            {
                // j always equals i here, so byte k is aData[k] XOR bData[k mod 4]: bytes 0 and 4
                // share bData[0], bytes 1 and 5 share bData[1], and so on.
                result[i] = (byte)(aData[i] ^ bData[j % bData.Length]);
                j++;
            }

            return CoreFoundation.Common.ToHexString(result);
        }

        /// <summary>
        /// 转换到Cast的内容加密
        /// </summary>
        /// <returns>The to cast.</returns>
        /// <param name="strBody">String body.</param>
        /// <param name="eType">E type.</param>
        /// <param name="rsKey">Rs key.</param>
        /// <param name="uniqueId">Unique identifier.</param>
        public static string DecryptForCast(string strBody, string eType, string rsKey, string uniqueId)
        {
            string strValue = strBody;

            // A null strBody throws here, since nothing catches it. The value returned on
            // passthrough is the untrimmed original.
            strBody = strBody.Trim();

            #region 处理不需要加密的情况
            //如果是命令开始，或者是JSON开始，则是不加密的内容，直接返回
            if (strBody.StartsWith("(") || strBody.StartsWith("{"))
            {
                // A body that starts with "(" or "{" after trimming is treated as unencrypted and
                // is returned as it came in.
                return strValue;
            }
            #endregion

            // The eType string is read as an integer and cast to skEncryptType. Any value other
            // than DES or Cast returns the original body unchanged.
            var type = (skEncryptType)CoreFoundation.Common.GetInteger(eType);

            switch (type)
            {
                case skEncryptType.DES:
                    strValue = DecryptFromHexStringForUser(strBody);
                    break;
                case skEncryptType.Cast:
                    // The cast key is rebuilt from rsKey and uniqueId by GetKeyByLH and used as
                    // both key and IV. The sender must therefore have used the same two strings in
                    // EncryptForCast.
                    byte[] rsKeyData = CoreFoundation.Common.FromHexString(GetKeyByLH(rsKey, uniqueId));
                    strValue = DecryptFromHexString(strBody, rsKeyData, rsKeyData);
                    break;
                default:
                    break;
            }

            return strValue;
        }

        /// <summary>
        /// 转换到Cast的内容加密
        /// </summary>
        /// <returns>The to cast.</returns>
        /// <param name="jsonBody">Json body.</param>
        /// <param name="rskey">Rskey.</param>
        /// <param name="uniqueId">Unique identifier.</param>
        public static string EncryptForCast(string jsonBody, string rskey, string uniqueId)
        {
            string strValue = string.Empty;

            // Always encrypts, with no passthrough check. Since EncryptToHexString returns its
            // input on failure, a bad key gives plaintext back.
            byte[] rsKeyData = CoreFoundation.Common.FromHexString(GetKeyByLH(rskey, uniqueId));
            strValue = EncryptToHexString(jsonBody, rsKeyData, rsKeyData);

            return strValue;
        }
        #region Rijndael加密和解密
        /// <summary>
        /// Key and IV are the ASCII bytes of the strings, so their lengths set the Rijndael key
        /// size. The UTF-8 content is CBC-encrypted with the default PKCS7 padding, and the result
        /// is Base64.
        /// </summary>
        public static string RijndaelEncrypt(string content, string strKey, string strIV)
        {
            string strValue = null;

            byte[] bTmp = System.Text.Encoding.UTF8.GetBytes(content);

            using (RijndaelManaged rDel = new RijndaelManaged())
            {
                rDel.Key = System.Text.Encoding.ASCII.GetBytes(strKey);
                rDel.IV = System.Text.Encoding.ASCII.GetBytes(strIV);
                rDel.Mode = CipherMode.CBC;
                using (ICryptoTransform cTransform = rDel.CreateEncryptor())
                {
                    using (MemoryStream mStream = new MemoryStream())
                    {
                        using (CryptoStream ctStream = new CryptoStream(mStream, cTransform, CryptoStreamMode.Write))
                        {
                            ctStream.Write(bTmp, 0, bTmp.Length);
                            // FlushFinalBlock writes the padded last block before the memory
                            // stream is read. Without it the output would be truncated.
                            ctStream.FlushFinalBlock();
                        }

                        strValue = System.Convert.ToBase64String(mStream.ToArray());
                    }
                }
            }

            return strValue;
        }

        /// <summary>
        /// Decrypts by reading through a StreamReader. The reader detects the text encoding and
        /// drops a byte-order mark if there is one.
        /// </summary>
        public static string RijndaelDecrypt(string base64Content, string strKey, string strIV)
        {
            string strValue = null;

            byte[] bTmp = System.Convert.FromBase64String(base64Content);

            using (RijndaelManaged rDel = new RijndaelManaged())
            {
                rDel.Key = System.Text.Encoding.ASCII.GetBytes(strKey);
                rDel.IV = System.Text.Encoding.ASCII.GetBytes(strIV);
                rDel.Mode = CipherMode.CBC;
                using (ICryptoTransform cTransform = rDel.CreateDecryptor())
                {
                    using (MemoryStream mStream = new MemoryStream(bTmp, 0, bTmp.Length))
                    {
                        using (CryptoStream ctStream = new CryptoStream(mStream, cTransform, CryptoStreamMode.Read))
                        {
                            using (StreamReader sReader = new StreamReader(ctStream))
                            {
                                strValue = sReader.ReadToEnd();
                            }
                        }
                    }
                }
            }

            return strValue;
        }

        public static string RijndaelDecrypt2(string base64Content, string strKey, string strIV)
        {
            string strValue = null;

            byte[] bTmp = System.Convert.FromBase64String(base64Content);

            using (RijndaelManaged rDel = new RijndaelManaged())
            {
                rDel.Key = System.Text.Encoding.ASCII.GetBytes(strKey);
                rDel.IV = System.Text.Encoding.ASCII.GetBytes(strIV);
                rDel.Mode = CipherMode.CBC;
                using (ICryptoTransform cTransform = rDel.CreateDecryptor())
                {
                    using (MemoryStream mStream = new MemoryStream())
                    {
                        using (CryptoStream ctStream = new CryptoStream(mStream, cTransform, CryptoStreamMode.Write))
                        {
                            ctStream.Write(bTmp, 0, bTmp.Length);
                            ctStream.FlushFinalBlock();
                        }

                        // Same decryption as RijndaelDecrypt, but it collects the bytes into
                        // memory and decodes them as UTF-8 with no byte-order-mark detection.
                        strValue = System.Text.Encoding.UTF8.GetString(mStream.ToArray());
                    }
                }
            }

            return strValue;
        }
        #endregion

        #region 给安卓的加密和解密字符串
        /// <summary>
        /// Used as the Rijndael IV by both push methods, so each side must hold the same constant.
        /// </summary>
        const string AESEncryptKey = "618+ec%43";

        public static string EncryptForPush(string content, string publicKeyXml)
        {
            string strValue = string.Empty;

            try
            {
                Guid guid = Guid.NewGuid();
                // A GUID in "N" format is 32 hex digits. The first 16 give a fresh 16-character
                // ASCII session key for each call.
                string randomKey = guid.ToString("N").Substring(0, 16);

                string encryptAESStr = RijndaelEncrypt(content, randomKey, AESEncryptKey);
                // Only the session key is RSA-encrypted, with the receiver's public key. The
                // content itself goes through Rijndael.
                string encryptRSAStr = RSA.EncryptRSAToJava(publicKeyXml, randomKey);

                // BitConverter gives the 4 bytes of an int in machine byte order, and 4 bytes
                // always Base64-encode to 8 characters. This fixed width is what DecryptForPush
                // relies on.
                string rsaLenBase64Str = System.Convert.ToBase64String(BitConverter.GetBytes(encryptRSAStr.Length));
                string aesLenBase64Str = System.Convert.ToBase64String(BitConverter.GetBytes(encryptAESStr.Length));

                // The layout is 8-character AES length, then 8-character RSA length, then the RSA
                // text, then the AES text. Both lengths count characters of the Base64 strings.
                strValue = aesLenBase64Str + rsaLenBase64Str + encryptRSAStr + encryptAESStr;
            }
            catch (Exception ex)
            {
                // On any failure the content goes out unencrypted, and the error is logged.
                strValue = content;
                CoreFoundation.Common.LogException(content + ";" + publicKeyXml + ";" + ex.ToString(), "EncryptForPush");
            }

            return strValue;
        }

        public static string DecryptForPush(string content, string publicKeyXml)
        {
            string strValue = string.Empty;

            try
            {
                // The first 16 characters are the two Base64-encoded lengths, in the order
                // EncryptForPush wrote them.
                string aesBase64Len = content.Substring(0, 8);
                string rsaBase64Len = content.Substring(8, 8);
                int rsaLen = BitConverter.ToInt32(System.Convert.FromBase64String(rsaBase64Len), 0);
                int aesLen = BitConverter.ToInt32(System.Convert.FromBase64String(aesBase64Len), 0);

                // With an RSA length of 345, the RSA text is characters 16 to 360 and the AES text
                // starts at 361.
                string encryptRSAStr = content.Substring(16, rsaLen);
                string encryptAESStr = content.Substring(16 + rsaLen, aesLen);

                // Decrypts with this machine's stored private key from RSA.PrivateKey;
                // publicKeyXml only appears in the error log.
                string plainant = RSA.DecryptRSAFromJava(RSA.PrivateKey, encryptRSAStr);

                // The recovered session key and the shared IV constant reverse EncryptForPush's
                // Rijndael step.
                strValue = RijndaelDecrypt(encryptAESStr, plainant, AESEncryptKey);
            }
            catch (Exception ex)
            {
                // If parsing or decryption fails, the caller gets the input back unchanged.
                strValue = content;
                CoreFoundation.Common.LogException(content + ";" + publicKeyXml + ";" + ex.ToString(), "DecryptForPush");
            }

            return strValue;
        }

        #endregion
    }
}
