/*
 * Stores a key string and an IV string given by the caller, next to a Rijndael cipher that the
 * constructor creates and switches to CBC mode.
 */
using System.Security.Cryptography;

namespace quameVik.Android
{
    public class AESHelper
    {
        SymmetricAlgorithm mCsp;
        string mKey = "";
        string mIV = "";

        public AESHelper(string strKey, string strIv)
        {
            mKey = strKey;
            mIV = strIv;
            mCsp = new RijndaelManaged();
            // CBC chains each block to the previous ciphertext block, so the first block depends
            // on an IV.
            mCsp.Mode = CipherMode.CBC;

        }


        private byte[] EnKey()
        {
            return null;
        }

        private byte[] DeKey()
        {
            return null;
        }

        public string Encrypto(string Source)
        {
            return null;
        }

        public string Decrypto(string Source)
        {
            return null;
        }
    }
}
