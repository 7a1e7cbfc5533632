using System;
using System.Collections.Generic;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Reading the song information of MP3 files.
    /// </summary>
    public static class Mp3FileInfo
    {
        /// <summary>
        /// The MP3 files of the list, each with its tags read; other files are left out.
        /// </summary>
        public static List<MusicInfo> GetMusicFileInfo(List<MusicInfo> listInfo)
        {
            List<MusicInfo> result = new List<MusicInfo>();
            foreach (MusicInfo info in listInfo)
            {
                if (!string.Equals(Path.GetExtension(info.FilePath), ".mp3", StringComparison.OrdinalIgnoreCase)) continue;
                string folder = info.MusicFolder;
                info.Reload(true);
                info.MusicFolder = folder;
                result.Add(info);
            }
            return result;
        }
    }
}
