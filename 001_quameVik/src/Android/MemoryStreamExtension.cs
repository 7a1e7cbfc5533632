using System;
using System.Drawing;
using System.IO;

namespace quameVik.Android
{
    /// <summary>What a downloaded reply becomes: a file or a picture.</summary>
    public static class MemoryStreamExtension
    {
        /// <summary>Writes the reply to strFileName; false when there is no reply or it cannot be written.</summary>
        public static bool WriteToFile(this MemoryStream ms, string strFileName, int timeout, AndroidDevice dev)
        {
            if (ms == null || ms.Length == 0)
                return false;
            try
            {
                string dir = Path.GetDirectoryName(strFileName);
                if (!string.IsNullOrEmpty(dir))
                    Directory.CreateDirectory(dir);
                File.WriteAllBytes(strFileName, ms.ToArray());
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>The reply as a picture; null when it is none.</summary>
        public static Image ToImage(this MemoryStream ms, AndroidDevice dev)
        {
            if (ms == null || ms.Length == 0)
                return null;
            try
            {
                ms.Position = 0;
                return Image.FromStream(new MemoryStream(ms.ToArray()));
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
