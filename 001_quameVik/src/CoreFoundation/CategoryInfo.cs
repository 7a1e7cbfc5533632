using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 音乐分类
    /// </summary>
    public class CategoryInfo
    {
        /// <summary>
        /// 分类名字
        /// </summary>
        private string _Category;
        /// <summary>
        /// 数目
        /// </summary>
        private int _Count;
        /// <summary>
        /// 文件夹
        /// </summary>
        private List<string> _Folders;
        /// <summary>
        /// 是否用户自己定义
        /// </summary>
        private bool _UserDefine;


        /// <summary>
        /// A category whose name and folders are set afterwards.
        /// </summary>
        public CategoryInfo()
        {
            _Folders = new List<string>();
        }

        /// <summary>
        /// 构造函数
        /// </summary>
        public CategoryInfo(string category, string folder, int count, bool isUserDefine)
        {
            // The list always starts with the given folder, even if it is null. Count is taken as
            // given and is not derived from that folder.
            _Category = category;
            _Count = count;
            // Further folders are appended only through AddFolderInfo or by replacing the list.
            _Folders = new List<string>() { folder };
            _UserDefine = isUserDefine;
        }


        /// <summary>
        /// 分类名字
        /// </summary>
        public string Category 
        { 
            get { return _Category; } 
            set { _Category = value; } 
        }


        /// <summary>
        /// 数目
        /// </summary>
        public int Count
        {
            get { return _Count; }
            set { _Count = value; }
        }


        /// <summary>
        /// 文件夹
        /// </summary>
        public List<string> Folders
        {
            get { return _Folders; }
            set { _Folders = value; }
        }


        /// <summary>
        /// 是否用户自己定义
        /// </summary>
        public bool UserDefine
        {
            get { return _UserDefine; }
            set { _UserDefine = value; }
        }


        /// <summary>
        /// 增加数目信息
        /// </summary>
        public void AddFolderInfo(FolderInfo fInfo)
        {
            // Folders must not be null here, or Add throws. A path already in the list is added
            // again, and its songs are counted twice. For example, a count of 10 plus a folder
            // with 5 songs gives 15.
            this._Folders.Add(fInfo.MusicFolder);
            this._Count += fInfo.SongList.Count;
        }
    }
}
