/*
 * Groups static RSA helpers that share no state. One generates a key string and another takes the
 * public key from it. Encrypt and decrypt come in plain and Java-facing pairs, and a private
 * helper supplies the provider.
 */
using System.Security.Cryptography;

namespace quameVik.Android
{
    public class RSAEncryption
    {
        private static RSACryptoServiceProvider GetKey()
        {
            return null;
        }

        public static string GenerateRSAKeys()
        {
            return null;
        }

        public static string GetRSAPublicKey(string keys)
        {
            return null;
        }

        public static string EncryptRSAToJava(string publicKey, string clearText)
        {
            return null;
        }
        public static string DecryptRSAFromJava(string privateKey, string cypherText)
        {
            return null;
        }

        public static string EncryptRSA(string publicKey, string clearText)
        {
            return null;
        }
        public static string DecryptRSA(string privateKey, string cypherText)
        {
            return null;
        }

    }
}
