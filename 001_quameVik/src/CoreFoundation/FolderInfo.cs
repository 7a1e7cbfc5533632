using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;
using System.IO;

namespace quameVik.CoreFoundation
{
    public class FolderInfo : IComparable<FolderInfo>
    {
        public static FolderInfo CreateOtherFolderInfo(string folder)
        {
            return new FolderInfo(category: "其他目录", musicFolder: folder, state: MonitorState.Other);
        }
        public FolderInfo(string category, string musicFolder)
            : this(category, musicFolder, MonitorState.None)
        {

        }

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

        public int CompareTo( FolderInfo other )
        {
            if ( this.MonitorState == MonitorState.Other || other.MonitorState == MonitorState.Other )
                return 1;
            else 
                return this.Category.CompareTo(Path.GetFileName(other.Category));
        }


    }
}
