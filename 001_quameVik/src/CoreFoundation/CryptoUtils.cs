/*
 * Hides a byte array behind an 8-byte factor: the data is XORed with the factor repeated every 8
 * bytes, and the factor is DES-encrypted with the caller's key and desIV and stored as the first 8
 * bytes of the result. Decrypt reverses this by DES-decrypting that header to recover the factor,
 * then XORing the rest with it. Encrypt draws a fresh factor from GenerateFactor, while
 * EncryptWithFactor takes one from the caller. Encrypt and Decrypt log exceptions through
 * Common.LogException instead of throwing, whereas EncryptWithFactor lets them propagate.
 */
using System;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;

namespace quameVik.CoreFoundation
{
    public static class CryptoUtils
    {
        /// <summary>
        /// The generated factor is discarded here, but Decrypt can still recover it from the output
        /// header.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] Encrypt(byte[] desKey, byte[] input)
        {
            byte[] factor;
            return Encrypt(desKey, input, out factor);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] Encrypt(byte[] desKey, byte[] input, out byte[] factor)
        {

            byte[] output = null;
            factor = null;

            try
            {
                if (input == null)
                {
                    throw new ArgumentNullException("input");
                }

                // A new factor per call, so encrypting the same input twice gives different
                // outputs.
                factor = GenerateFactor();

                int inLen = input.Length;

                // Header plus data: a 10-byte input gives an 18-byte result, and an empty input
                // gives only the header.
                output = new byte[inLen + 8];

                int j = 0;
                for (int i = 0; i < inLen; i++, j++)
                {
                    output[8 + i] = (byte)(input[i] ^ factor[j]);

                    // 循环用 8 位因子逐位 xor 加密数据
                    if (j == 7)
                    {
                        // Set to -1 so the loop's j++ returns it to 0, cycling through
                        // factor[0..7]; input byte 9 uses factor[1].
                        j = -1;
                    }
                }

                using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
                {
                    // One full 8-byte block is transformed straight into output[0..8], the header
                    // Decrypt reads back.
                    using (ICryptoTransform transform = des.CreateEncryptor(desKey, desIV))
                    {
                        // 将 8 位因子附加在加密后数据前
                        transform.TransformBlock(factor, 0, 8, output, 0);
                    }
                }

            }
            catch (Exception ex)
            {
                // A null input ends up here, so the caller gets null rather than an exception.
                Common.LogException(ex.ToString(), "CryptoUtils::Encrypt");
            }
            return output;
        }

        /// <summary>
        /// Same layout as Encrypt with a caller-chosen factor, so equal factor and input always
        /// give equal bytes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] EncryptWithFactor(byte[] desKey, byte[] input, byte[] factor)
        {
            // 公共数据校验
            if (input == null)
            {
                throw new ArgumentNullException("input");
            }

            if (factor == null)
            {
                throw new ArgumentNullException("factor");
            }

            if (factor.Length != 8)
            {
                throw new ArgumentException(string.Format("factor.Length != 8, factor.Length = {0}, factor", factor.Length));
            }

            int inLen = input.Length;

            byte[] output = new byte[inLen + 8];

            int j = 0;
            for (int i = 0; i < inLen; i++, j++)
            {
                output[8 + i] = (byte)(input[i] ^ factor[j]);

                // 循环用 8 位因子逐位 xor 加密数据
                if (j == 7)
                {
                    j = -1;
                }
            }

            // 密钥
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                using (ICryptoTransform transform = des.CreateEncryptor(desKey, desIV))
                {
                    // 将 8 位因子附加在加密后数据前
                    transform.TransformBlock(factor, 0, 8, output, 0);
                }
            }

            return output;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] Decrypt(byte[] desKey, byte[] input)
        {
            byte[] factor;
            return Decrypt(desKey, input, out factor);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] Decrypt(byte[] desKey, byte[] input, out byte[] factor)
        {
            byte[] output = null;
            factor = null;

            try
            {
                if (input == null)
                {
                    throw new ArgumentNullException("input");
                }

                // (加密后数据长度 - 前 8 位加密因子长度）= 解密后数据长度
                int inLen = input.Length;

                // Input shorter than the 8-byte header cannot hold the factor; this is logged and
                // null is returned.
                if (inLen < 8)
                {
                    throw new ArgumentException(string.Format("inLen = {0} is less than 8", input.Length, 8));
                }

                byte[] newInput = new byte[8];

                Buffer.BlockCopy(input, 0, newInput, 0, 8);

                using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
                {
                    // With zero padding the decryptor returns the single block from TransformBlock
                    // instead of holding it back for padding removal, so factor is filled here.
                    des.Padding = PaddingMode.Zeros;
                    using (ICryptoTransform transform = des.CreateDecryptor(desKey, desIV))
                    {
                        factor = new byte[8];

                        // 解密前 8 位因子
                        transform.TransformBlock(newInput, 0, 8, factor, 0);
                    }
                }

                // 解密后数据
                output = new byte[inLen - 8];

                int j = 0;
                for (int i = 8; i < inLen; i++, j++)
                {
                    // j % 8 does the work of Encrypt's reset of j, pairing each byte with the
                    // factor byte used when encrypting.
                    output[j] = (byte)(input[i] ^ factor[j % 8]);
                }

            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "CryptoUtils::Decrypt");
            }
            return output;
        }

        /// <summary>
        /// 生成 8 字节加密因子
        /// </summary>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static byte[] GenerateFactor()
        {
            byte[] bytes = new byte[8];

            System.Guid guid = Guid.NewGuid();

            byte[] guidBytes = guid.ToByteArray();

            // Folds the 16 GUID bytes into 8 by XORing the first half with the second.
            Buffer.BlockCopy(guidBytes, 0, bytes, 0, 8); // 取前8字节

            for (int n = 0; n < 8; n++)
            {
                bytes[n] ^= guidBytes[8 + n]; // 与后8字节进行异或
            }

            return bytes;

        }

        /// <summary>
        /// Shared by all three transforms; encryption and decryption must use the same IV for the
        /// header to decrypt back to the factor.
        /// </summary>
        private static readonly byte[] desIV = new byte[8]
        {
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00
        };
    }
}
