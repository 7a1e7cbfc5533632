using System.Collections;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The scanned songs of the music library with their tag information.
    /// </summary>
    public static class ReadMP3Id3Info
    {
        /// <summary>
        /// The songs of the given folders (null: of all monitored folders), keyed by file path.
        /// </summary>
        public static Hashtable GetMP3List(List<FolderInfo> folders)
        {
            Hashtable list = new Hashtable();
            List<MusicInfo> songs = new List<MusicInfo>();
            if (folders == null)
            {
                songs = MusicManage.Instance().GetAllMonitorFiles();
            }
            else
            {
                foreach (FolderInfo f in folders) songs.AddRange(f.MusicBillboard);
            }
            foreach (MusicInfo m in songs)
            {
                if (m.FilePath != null && !list.ContainsKey(m.FilePath))
                {
                    list.Add(m.FilePath, m);
                }
            }
            return list;
        }
    }
}
