/*
 * Holds one side's RSA key state for exchanging data with Android: a private key, a public key, an
 * MD5 string for the key and an initialised flag. The constructor is private, so code outside the
 * class cannot construct it directly; a static instance field and a static lock object sit beside
 * GetInstance. Both DecrpytData overloads pass the text straight to DecryptRSA.
 */
using System.Security.Cryptography;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public class AirEncryption
    {
        private string privateKey;
        private string publicKey;
        private string uKeyMD5;
        private bool blnInited;
        /// <summary>
        /// Static slot for the shared instance; it starts as null.
        /// </summary>
        private static AirEncryption instance = null;
        /// <summary>
        /// Static lock object, created by the type's static initializer.
        /// </summary>
        private static object obj1 = new object();
        /// <summary>
        /// 公钥，发给Android
        /// </summary>
        public string PublicKey
        {
            get { return null; }
        }
        /// <summary>
        /// 密钥md5
        /// </summary>
        public string PublicKeyMd5
        {
            get { return null; }
        }
        /// <summary>
        /// 是否需要更新密钥
        /// </summary>
        public bool IsUpdateKey
        {
            get 
            {
                // Returns true on every call, whatever the stored keys or blnInited hold.
                return true;
            }
        }
        public static AirEncryption GetInstance()
        {
            return null;
        }
        private AirEncryption()
        {
            // The static initializer sets obj1 before any instance constructor can run, so this
            // branch is taken only if obj1 was later set to null.
            if(obj1==null){
                obj1=new object();
            }
        }
        
        
        /// <summary>
        /// 加密数据
        /// </summary>
        /// <param name="content"></param>
        /// <param name="publicKeyXml"></param>
        /// <returns></returns>
        public string EncryptData(string content,string publicKeyXml)
        {
            return null;
        }
        
        
        public string DecrpytData(string data)
        {
            return DecryptRSA(data);
        }
        /// <summary>
        /// Windows端解密数据
        /// </summary>
        /// <param name="data"></param>
        /// <param name="blnResult"></param>
        /// <returns></returns>
        public string DecrpytData(string data, out bool blnResult)
        {
            // An out parameter must be assigned on every path before the method returns, so the
            // flag is set before the decryption call.
            blnResult = false;
            string newData = DecryptRSA(data);

            return newData;
        }
        /// <summary>
        /// 生成Encrpty数据
        /// </summary>
        /// <param name="content">要发送的内容</param>
        /// <param name="publicKeyXml">Windows端的公钥</param>
        /// <param name="publickeyMd5">Windows端的公钥Md5</param>
        /// <returns></returns>
        public string MakeEncrpytDataJson(string content, string publicKeyXml, string publickeyMd5)
        {
            return null;
        }
        
        /// <summary>
        /// Android端解密数据
        /// </summary>
        /// <param name="dict"></param>
        /// <returns></returns>
        public JsonObject Try2DecodeData(JsonObject dict)
        {
            return null;
        }
        
        public string DecryptRSA(string cypherText)
        {
            return null;
        }
    }

    
}
