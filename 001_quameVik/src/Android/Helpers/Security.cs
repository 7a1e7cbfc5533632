using System.IO;

namespace quameVik.Android.Helpers
{
    /// <summary>File hashes for the transfer checks.</summary>
    public static class Security
    {
        /// <summary>Files larger than this are hashed from their first part only when clipping is allowed.</summary>
        private const long ClipLength = 10L * 1024 * 1024;

        /// <summary>The lower-case MD5 hex of the stream; with blnCanClip only its first 10 MB count.</summary>
        public static string MD5(Stream stream, bool blnCanClip)
        {
            return MD5(stream, blnCanClip ? ClipLength : long.MaxValue);
        }

        /// <summary>The lower-case MD5 hex of the first lngLength bytes of the stream, which it closes.</summary>
        public static string MD5(Stream stream, long lngLength)
        {
            using (stream)
            using (System.Security.Cryptography.MD5 md5 = System.Security.Cryptography.MD5.Create())
            {
                byte[] buffer = new byte[64 * 1024];
                long left = lngLength;
                int read;
                while (left > 0 && (read = stream.Read(buffer, 0, (int)System.Math.Min(buffer.Length, left))) > 0)
                {
                    md5.TransformBlock(buffer, 0, read, null, 0);
                    left -= read;
                }
                md5.TransformFinalBlock(new byte[0], 0, 0);
                return quameVik.CoreFoundation.Common.ToHexString(md5.Hash).ToLowerInvariant();
            }
        }
    }
}
