using System;

using quameVik.Device.iOS;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 本地音乐
    /// </summary>
    public class MusicInfo : Mp3Info
    {
        /// <summary>
        /// 音乐的状态
        /// </summary> 
        private MusicState _MusicState = MusicState.None;

        /// <summary>
        /// 是否监控文件
        /// </summary>
        private bool _IsMonitorFile = true;

        /// <summary>
        /// 文件是否存在
        /// </summary>
        private bool _FileExist = true;

        /// <summary>
        /// tag是否修改了
        /// </summary>
        private bool _TagChanged = true;

        /// <summary>
        /// 文件是否在播放列表中
        /// </summary>
        private bool _FileExistInPlayList = true;

        /// <summary>
        /// Folder, category, insert time and analysis flag have no defaults. InsertTime stays
        /// DateTime.MinValue until set, and WaveAnalysis starts false.
        /// </summary>
        private string _MusicFolder;

        private string _MusicCategory;

        private DateTime _InsertTime;

        /// <summary>
        /// Records whether waveform analysis has run. Wave, WaveUpload and LrcPath only carry that
        /// result and upload state; nothing here fills them.
        /// </summary>
        private bool _WaveAnalysis;


        #region iphone music

        /// <summary> 
        /// 音频数据编码
        /// </summary>
        private byte[] _Wave;


        /// <summary>
        /// 是否上传Wave数据完成
        /// </summary>
        private bool _WaveUpload;


        /// <summary>
        /// 歌词路径
        /// </summary>
        private string _LrcPath;


        /// <summary>
        /// 是否是修改过的Music
        /// </summary>
        private bool _IsUpdate;

        #endregion

        /// <summary>
        /// 苹果音乐ID
        /// </summary>
        private int _MusicID;


        /// <summary>
        /// 播放计数
        /// </summary>
        private int _PlayCount;


        /// <summary>
        /// Google Music ID
        /// </summary>
        private string _GoogleMusicID;


        /// <summary>
        /// 构造函数
        /// </summary>
        public MusicInfo()
            : base()
        {
        }


        /// <summary>
        /// 构造函数
        /// </summary>
        public MusicInfo(string file)
            : this(file, false)
        {
        }


        /// <summary>
        /// 构造函数
        /// </summary>
        public MusicInfo(string file, bool loadPlayTime)
            : base(file, loadPlayTime)
        {
        }


        /// <summary>
        /// 音乐的状态
        /// </summary>
        public MusicState MusicState { get { return _MusicState; } set { _MusicState = value; } }


        /// <summary>
        /// 是否监控文件
        /// </summary>
        public bool IsMonitorFile { get { return _IsMonitorFile; } set { _IsMonitorFile = value; } }


        /// <summary>
        /// 文件是否存在
        /// </summary>
        public bool FileExist { get { return _FileExist; } set { _FileExist = value; } }


        /// <summary>
        /// tag是否修改了
        /// </summary>
        public bool TagChanged { get { return _TagChanged; } set { _TagChanged = value; } }

        /// <summary>
        /// 文件是否在播放列表中
        /// </summary>
        public bool FileExistInPlayList { get { return _FileExistInPlayList; } set { _FileExistInPlayList = value; } }


        /// <summary>
        /// 所在的目录
        /// </summary>
        public string MusicFolder
        {
            // Holds whatever path the caller assigned. Nothing checks that the file actually lies
            // inside this folder.
            get { return _MusicFolder; }
            set { _MusicFolder = value; }
        }


        /// <summary>
        /// 音乐所属的类型
        /// </summary>
        public string MusicCategory
        {
            // Category names match CategoryInfo.Category only by string value, so both sides must
            // use the same spelling.
            get { return _MusicCategory; }
            set { _MusicCategory = value; }
        }


        /// <summary>
        /// 插入数据库时间
        /// </summary>
        public DateTime InsertTime
        {
            get { return _InsertTime; }
            set { _InsertTime = value; }
        }


        /// <summary>
        /// 音频分析
        /// </summary>
        public bool WaveAnalysis
        {
            get { return _WaveAnalysis; }
            set { _WaveAnalysis = value; }
        }


        /// <summary>
        /// 音频数据
        /// </summary>
        public byte[] Wave
        {
            // The same array is returned and stored without copying. Changing it afterwards
            // changes this song's wave data.
            get { return _Wave; }
            set { _Wave = value; }
        }


        /// <summary>
        /// 是否音频上传完成
        /// </summary>
        public bool WaveUpload
        {
            // Upload state is tracked separately from Wave. It can be true while Wave is null if a
            // caller sets it that way.
            get { return _WaveUpload; }
            set { _WaveUpload = value; }
        }


        /// <summary>
        /// 歌词路径
        /// </summary>
        public string LrcPath
        {
            get { return _LrcPath; }
            set { _LrcPath = value; }
        }


        /// <summary>
        /// 是否是修改过的Music
        /// </summary>
        public bool IsUpdate
        {
            // This flag is kept apart from TagChanged. TagChanged starts true, while IsUpdate
            // starts false.
            get { return _IsUpdate; }
            set { _IsUpdate = value; }
        }


        /// <summary>
        /// 苹果音乐ID
        /// </summary>
        public int MusicID
        { 
            // Starts at 0 until a device assigns an ID.
            get { return _MusicID; } 
            set { _MusicID = value; } 
        }

        /// <summary>
        /// 播放数
        /// </summary>
        public int PlayCount
        { 
            get { return _PlayCount; }
            set { _PlayCount = value; }
        }

        
        /// <summary>
        /// Google Music ID
        /// </summary>
        public string GoogleMusicID
        {
            // Null until assigned. Nothing ties it to MusicID.
            get { return _GoogleMusicID; }
            set { _GoogleMusicID = value; }
        }


        /// <summary>
        /// 释放
        /// </summary>
        public override void Dispose()
        {
            // There are no resources of its own to release; Wave and the other fields are left as
            // they are.
            base.Dispose();
        }
    }
}
