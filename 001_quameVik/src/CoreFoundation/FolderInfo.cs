/*
 * Describes one monitored music folder and builds its song lists. A scan walks the folder and all
 * its sub-folders for .mp3 files, filling SongList with paths and MusicBillboard with one
 * MusicInfo per file, and can read each file's tags. MergeFolderIniCategory then collects playlist
 * names from those songs and from category files at the folder's top level, so it should run after
 * a scan. CompareTo sorts folders by category and places folders in the Other state last.
 */
using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;
using System.IO;

namespace quameVik.CoreFoundation
{
    public class FolderInfo : IComparable<FolderInfo>
    {
        /// <summary>
        /// Builds a folder in the Other state under a fixed category name; CompareTo places such
        /// folders after all others.
        /// </summary>
        public static FolderInfo CreateOtherFolderInfo(string folder)
        {
            return new FolderInfo(category: "其他目录", musicFolder: folder, state: MonitorState.Other);
        }
        /// <summary>
        /// A folder whose path is set afterwards.
        /// </summary>
        public FolderInfo()
            : this(null, null, MonitorState.None)
        {
        }

        public FolderInfo(string category, string musicFolder)
            : this(category, musicFolder, MonitorState.None)
        {

        }

        /// <summary>
        /// Every constructor ends here, so SongList is never null after construction;
        /// MusicBillboard, listPlaylistName and DicCategoryState come from their field
        /// initializers.
        /// </summary>
        public FolderInfo(string category, string musicFolder, MonitorState state)
        {
            //初始化歌曲列表
            SongList = new List<string>();
            this.Category = category;
		    this.MusicFolder = musicFolder;
            this.MonitorState = state;
        }


        public string Category
        {
            get { return _category; }
            set { _category = value; }
        }
        public string MusicFolder
        {
            get { return _musicFolder; }
            set { _musicFolder = value; }
        }

        private string _category;
        public List<string> SongList
        {
            get { return songList; }
            set { songList = value; }
        }
        private List<string> songList;

        public MonitorState MonitorState
        {
            get { return _monitorState; }
            set { _monitorState = value; }
        }

        public bool UserDefine
        {
            get { return userDefine; }
            set { userDefine = value; }
        }
        private string _musicFolder;
        private MonitorState _monitorState;
        private bool userDefine = false;

        /// <summary>
        /// State of each category (playlist) of the folder, keyed by category name.
        /// </summary>
        public Dictionary<string, PlaylistState> DicCategoryState
        {
            get { return dicCategoryState; }
            set { dicCategoryState = value; }
        }
        private Dictionary<string, PlaylistState> dicCategoryState = new Dictionary<string, PlaylistState>();

        public FolderType FolderType
        {
            get { return folderType; }
            set { folderType = value; }
        }
        private FolderType folderType;

        /// <summary>
        /// The songs found in the folder by the last scan.
        /// </summary>
        public List<MusicInfo> MusicBillboard
        {
            get { return musicBillboard; }
            set { musicBillboard = value; }
        }
        private List<MusicInfo> musicBillboard = new List<MusicInfo>();

        /// <summary>
        /// Names of the folder's categories (playlists).
        /// </summary>
        public List<string> listPlaylistName
        {
            get { return playlistNames; }
            set { playlistNames = value; }
        }
        private List<string> playlistNames = new List<string>();

        /// <summary>
        /// Lists the folder's songs (sub-folders included) without reading their tags.
        /// </summary>
        public void ScanMp3Folder()
        {
            // The local flag is never set, so this scan always runs to the last file.
            bool cancel = false;
            Scan(false, ref cancel);
        }

        /// <summary>
        /// Lists the folder's songs (sub-folders included) and reads each one's tags; stops when
        /// <paramref name="cancel"/> becomes true.
        /// </summary>
        public void ScanMp3FolderWithTag(ref bool cancel)
        {
            // The caller's variable is read before each file, so setting it to true while the scan
            // runs ends the scan early; songs listed up to then are kept.
            Scan(true, ref cancel);
        }

        private void Scan(bool withTag, ref bool cancel)
        {
            // Both lists are replaced before the folder check, so a null, empty or missing folder
            // leaves them empty rather than holding an earlier result.
            SongList = new List<string>();
            MusicBillboard = new List<MusicInfo>();
            if (string.IsNullOrEmpty(MusicFolder) || !Directory.Exists(MusicFolder)) return;
            foreach (string file in Directory.GetFiles(MusicFolder, "*.mp3", SearchOption.AllDirectories))
            {
                if (cancel) return;
                // Without tags, only FilePath, MusicFolder and MusicCategory are filled in below.
                MusicInfo info = withTag ? new MusicInfo(file) : new MusicInfo();
                info.FilePath = file;
                info.MusicFolder = MusicFolder;
                // An empty Category falls back to the name of MusicCategory.Music.
                info.MusicCategory = string.IsNullOrEmpty(Category) ? MusicCategory.Music.ToString() : Category;
                SongList.Add(file);
                MusicBillboard.Add(info);
            }
        }

        /// <summary>
        /// Adds to listPlaylistName the categories of the scanned songs and the category
        /// (playlist) files kept in the folder.
        /// </summary>
        public void MergeFolderIniCategory()
        {
            // Entries are added and never removed, so repeated calls only grow the list. Contains
            // is case-sensitive, so "Rock" and "rock" both stay.
            foreach (MusicInfo info in MusicBillboard)
            {
                if (!string.IsNullOrEmpty(info.MusicCategory) && !listPlaylistName.Contains(info.MusicCategory))
                {
                    listPlaylistName.Add(info.MusicCategory);
                }
            }
            // Song categories are merged even when the folder no longer exists.
            if (string.IsNullOrEmpty(MusicFolder) || !Directory.Exists(MusicFolder)) return;
            // Only the top level is searched here, unlike the scan. Each playlist name is the file
            // name without its last extension.
            foreach (string file in Directory.GetFiles(MusicFolder, "*" + Mp3FileHelper.CATEGORY_SUFFIX))
            {
                string name = Path.GetFileNameWithoutExtension(file);
                if (!listPlaylistName.Contains(name))
                {
                    listPlaylistName.Add(name);
                }
            }
        }

        /// <summary>
        /// Any two Other folders compare equal, and an Other folder sorts after every non-Other
        /// one. Otherwise this Category is compared, culture-sensitively, with only the last path
        /// segment of the other Category: "Pop" against "Rock" gives a negative result. A null
        /// Category on this side throws NullReferenceException.
        /// </summary>
        public int CompareTo( FolderInfo other )
        {
            if ( this.MonitorState == MonitorState.Other && other.MonitorState == MonitorState.Other )
                return 0;
            if ( this.MonitorState == MonitorState.Other )
                return 1;
            if ( other.MonitorState == MonitorState.Other )
                return -1;
            else 
                return this.Category.CompareTo(Path.GetFileName(other.Category));
        }


    }
}
