using System;
using System.IO;
using System.IO.Compression;
using System.Text;

namespace quameVik.CoreFoundation
{
    public static class Encrypt
    {
        /// <summary>Base64 text of gzip-compressed UTF-8 back to the text.</summary>
        public static string UnzipFromBase64Str(string base64)
        {
            using (MemoryStream input = new MemoryStream(Convert.FromBase64String(base64)))
            using (GZipStream zip = new GZipStream(input, CompressionMode.Decompress))
            using (StreamReader reader = new StreamReader(zip, Encoding.UTF8))
                return reader.ReadToEnd();
        }
    }
}
