using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The steps the music library's workers share: reporting, scanning, and filing the results.
    /// </summary>
    public partial class MusicManage
    {
        private void ReportProgress(MusicImportArgs e)
        {
            MusicImport?.Invoke(this, e);
        }

        private void ReportProgress(MuiscCategoryArgs e)
        {
            InitMusicTreeNode?.Invoke(this, e);
        }

        private void ReportProgress(UploadWaveArgs e)
        {
            UploadWave?.Invoke(this, e);
        }

        private void OnSubThreadDone()
        {
            SubThreadDone?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Reads the tags of the found songs not read yet, 2000 at a time.
        /// </summary>
        private void ScanAllMusic2000()
        {
            ScanAllMusic(2000);
        }

        /// <summary>
        /// Reads the tags of the found songs not read yet, 3000 at a time.
        /// </summary>
        private void ScanAllMusic3000()
        {
            ScanAllMusic(3000);
        }

        private void ScanAllMusic(int batch)
        {
            Dictionary<string, MusicInfo> dict = _dictMusicInfo;
            if (dict == null) return;
            List<MusicInfo> songs;
            lock (dict)
            {
                songs = new List<MusicInfo>(dict.Values);
            }
            for (int i = 0; i < songs.Count; i += batch)
            {
                foreach (MusicInfo m in songs.Skip(i).Take(batch))
                {
                    if (_bExitThread || _bRestartSearch) return;
                    if (m.FileHash == null && File.Exists(m.FilePath))
                    {
                        m.Reload(false);
                    }
                }
            }
        }

        /// <summary>
        /// Files the comparison's result: the songs left in <paramref name="newMusic"/> are new on
        /// disk and go into the library, the songs in <paramref name="removedMusic"/> are gone and
        /// leave it; the counts are reported through MusicCompareCompleted.
        /// </summary>
        private void SyncFileInfo(Dictionary<string, MusicInfo> newMusic, Queue<MusicInfo> removedMusic)
        {
            List<MusicInfo> added = new List<MusicInfo>(newMusic.Values);
            if (_musicDB != null)
            {
                if (added.Count > 0) _musicDB.Insert_MusicInfo(added);
                foreach (MusicInfo m in removedMusic)
                {
                    if (m != null) _musicDB.Delete_MusicInfo(m);
                }
            }
            MusicCompareCompletedArgs args = new MusicCompareCompletedArgs();
            args.NewMusicCount = added.Count;
            args.OldMusicCount = removedMusic.Count;
            args.StartAnalysis = added.Count > 0;
            MusicCompareCompleted?.Invoke(this, args);
        }

        /// <summary>
        /// Position in the monitored folders of the folder with the same path (case-insensitive);
        /// -1 when it is not monitored.
        /// </summary>
        private int GetMusicFolderIndex(FolderInfo folder)
        {
            for (int i = 0; i < _musicFolderList.Count; i++)
            {
                if (string.Equals(_musicFolderList[i].MusicFolder, folder.MusicFolder, StringComparison.OrdinalIgnoreCase))
                {
                    return i;
                }
            }
            return -1;
        }

        /// <summary>
        /// Forgets the songs of a monitored folder that is no longer on disk.
        /// </summary>
        private void CheckSubFolder(FolderInfo folder)
        {
            if (string.IsNullOrEmpty(folder.MusicFolder) || !Directory.Exists(folder.MusicFolder))
            {
                folder.SongList.Clear();
                folder.MusicBillboard.Clear();
            }
        }

        /// <summary>
        /// A song record for each given file that exists.
        /// </summary>
        private void FillUploadWaveInfo(List<string> listPath, List<MusicInfo> listInfo)
        {
            foreach (string path in listPath.ToArray())
            {
                if (_bExitThread) return;
                if (File.Exists(path))
                {
                    MusicInfo info = new MusicInfo();
                    info.FilePath = path;
                    info.MusicFolder = Path.GetDirectoryName(path);
                    listInfo.Add(info);
                }
            }
        }

        /// <summary>
        /// Stores the songs whose wave is to be uploaded and reports each one through UploadWave.
        /// </summary>
        private void HandleUploadWaves(List<MusicInfo> listInfo)
        {
            if (_musicDB != null && listInfo.Count > 0)
            {
                _musicDB.Insert_MusicInfo(listInfo);
            }
            foreach (MusicInfo info in listInfo)
            {
                ReportProgress(new UploadWaveArgs(info));
            }
        }
    }

    public partial class MusicSearch
    {
        /// <summary>
        /// Marks the category as to be added to the folder's playlists.
        /// </summary>
        private static void SetMusicSearchPlaylistState(FolderInfo folder, string category)
        {
            folder.Category = category;
            folder.DicCategoryState[category] = PlaylistState.Add;
            if (!folder.listPlaylistName.Contains(category))
            {
                folder.listPlaylistName.Add(category);
            }
        }
    }
}
