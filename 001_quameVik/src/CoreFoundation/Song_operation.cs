using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Comparison of the songs found on disk with the songs the library holds.
    /// </summary>
    public static class Song_operation
    {
        /// <summary>
        /// The library's monitored folders: folder path → state of each of its categories.
        /// </summary>
        public static Hashtable GetMusicPathFromPlaylistsTable()
        {
            Hashtable table = new Hashtable();
            List<FolderInfo> folders = MusicDB.Instance().GetAll_MonitoredFolder();
            if (folders != null)
            {
                foreach (FolderInfo f in folders)
                {
                    if (!string.IsNullOrEmpty(f.MusicFolder) && !table.ContainsKey(f.MusicFolder))
                    {
                        table.Add(f.MusicFolder, f.DicCategoryState);
                    }
                }
            }
            return table;
        }

        /// <summary>
        /// One pass over the library's songs still unmatched: a song found on disk (by path, or by
        /// title, album and artist when FlagMatchAlbumArtist is set) is taken off both lists, so
        /// the disk list keeps the new songs and the queue the songs gone from disk. Returns
        /// eDupPlaylist when the queue held a song twice (the pass is then worth repeating),
        /// else eDone.
        /// </summary>
        public static CompareReturn ComPareMusicsFileTable(Dictionary<string, MusicInfo> musicHash, Queue<MusicInfo> removeQueue, MusicAnalysisArgs args)
        {
            bool duplicate = false;
            HashSet<string> seen = new HashSet<string>();
            List<MusicInfo> rest = new List<MusicInfo>();
            lock (musicHash)
            {
                foreach (MusicInfo m in removeQueue)
                {
                    if (m == null) continue;
                    string key = m.FilePath ?? "";
                    if (!seen.Add(key))
                    {
                        duplicate = true;
                        continue;
                    }
                    if (musicHash.Remove(key)) continue;
                    if (args.FlagMatchAlbumArtist)
                    {
                        MusicInfo same = musicHash.Values.FirstOrDefault(x => x.Title == m.Title && x.Album == m.Album && x.Artist == m.Artist);
                        if (same != null)
                        {
                            musicHash.Remove(same.FilePath);
                            continue;
                        }
                    }
                    rest.Add(m);
                }
                removeQueue.Clear();
                foreach (MusicInfo m in rest) removeQueue.Enqueue(m);
            }
            args.Total = rest.Count;
            return duplicate ? CompareReturn.eDupPlaylist : CompareReturn.eDone;
        }

        /// <summary>
        /// Checks the songs thought gone once more: a song whose file is there after all is taken
        /// off the queue.
        /// </summary>
        public static void GetMusicsFromTable(Queue<MusicInfo> removeQueue, MusicAnalysisArgs args)
        {
            List<MusicInfo> gone = removeQueue.Where(m => m != null && !File.Exists(m.FilePath)).ToList();
            removeQueue.Clear();
            foreach (MusicInfo m in gone) removeQueue.Enqueue(m);
            args.Total = gone.Count;
        }
    }
}
