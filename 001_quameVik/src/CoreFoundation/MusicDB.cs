/*
 * Keeps one process-wide MusicDB object tied to a SQLite file named itlib.sqlite in a DB subfolder
 * of the user's application data folder. It exposes lookups and updates for music records, play
 * history, monitored folders, favourite device paths, open-with choices and media conversions.
 * Callers reach it only through Instance(), which builds the object once under a lock; the private
 * constructor does no work, so nothing is opened when the object is created. Apart from creating
 * the instance, the one value any method here changes is the download folder string, held in
 * memory on the instance. The data methods return fixed results (true, null, zero or the default
 * DateTime) and read none of their arguments, so callers receive those values whatever they pass.
 */
using System;
using System.Data;
using System.Data.SQLite;
using System.Management;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 管理本地音乐数据库
    /// </summary>
    public class MusicDB : IDisposable
    {
        /// <summary>
        /// 数据库连接
        /// </summary>
        private SQLiteConnection m_SQLiteConnection = null;

        private Version m_VersionInDB;

        /// <summary>
        /// Full path of the SQLite file, built once when the type is first used: Path.Combine joins
        /// the app data folder, "DB" and "itlib.sqlite" with the platform separator, so a base
        /// folder &lt;base&gt; yields &lt;base&gt;\DB\itlib.sqlite on Windows.
        /// </summary>
        private static string m_iTLibSQLite = System.IO.Path.Combine(Folder.UserAppDataEx, "DB", "itlib.sqlite");
        /// <summary>
        /// Backing field for Instance(); it is null until the first call and then holds the same
        /// object for the life of the process, since nothing here sets it back to null.
        /// </summary>
        private static MusicDB m_MusicDB = null;
        /// <summary>
        /// Lock object guarding the creation of m_MusicDB; Instance() is the one place it is taken.
        /// </summary>
        private static object m_Lock = new object();

        /// <summary>
        /// The one MusicDB of the process, made on first use.
        /// </summary>
        public static MusicDB Instance()
        {
            // This first check, made without the lock, lets every call after creation return at
            // once without waiting on m_Lock.
            if (m_MusicDB == null)
            {
                lock (m_Lock)
                {
                    // Checked again inside the lock because two threads can both see null at the
                    // outer check; without this second test the later thread would build another
                    // MusicDB and overwrite the first.
                    if (m_MusicDB == null)
                    {
                        m_MusicDB = new MusicDB();
                    }
                }
            }
            return m_MusicDB;
        }

        /// <summary>
        /// Starts as an empty string rather than null, which together with the null check in
        /// UpdateDownloadMusicFolder keeps GetDownloadMusicFolder from ever returning null.
        /// </summary>
        private string m_DownloadMusicFolder = "";

        /// <summary>
        /// The folder downloaded music is saved to; empty when none is set.
        /// </summary>
        public string GetDownloadMusicFolder()
        {
            // The value lives only in this field of the single instance; nothing here writes it to
            // the database, so it is empty again in each new process until
            // UpdateDownloadMusicFolder runs.
            return m_DownloadMusicFolder;
        }

        public void UpdateDownloadMusicFolder(string folder)
        {
            // A null argument is stored as the empty string, e.g. UpdateDownloadMusicFolder(null)
            // followed by GetDownloadMusicFolder() gives ""; any other string, blank or not, is
            // kept exactly as passed.
            m_DownloadMusicFolder = folder ?? "";
        }

        /// <summary>
        /// 构造函数，初始化数据库连接
        /// </summary>
        private MusicDB()
        {
        }

        /// <summary>
        /// 当数据库更改时需要调用此方法重新加载数据库
        /// </summary>
        public bool Reload()
        {
            // Returns true without reopening anything or changing any state.
            return true;
        }

        /// <summary>
        /// 创建数据库表
        /// </summary>
        private void CreateTable()
        {
        }

        /// <summary>
        /// Each CreateTable_ helper takes the connection to work on as a parameter and returns
        /// true; none of them uses the connection it is given.
        /// </summary>
        private bool CreateTable_iTunesDLLOffset(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_DetailMusicInfo(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_PlayRecord(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_MonitoredFolder(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_WorkingDevice(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_OpenWithSoft(SQLiteConnection conn)
        {
            return true;
        }

        private bool CreateTable_MediaConvert(SQLiteConnection conn)
        {
            return true;
        }

        /// <summary>
        /// 创建表
        /// </summary>
        /// <param name="conn">数据库连接</param>
        private bool CreateTable_DBInfomation(SQLiteConnection conn)
        {
            // Returns true without using conn.
            return true;
        }

        /// <summary>
        /// 检查指定表是否存在
        /// </summary>
        private bool CheckTable(string tblname)
        {
            // Returns true for any table name, null or empty included, so callers see every table
            // as present.
            return true;
        }

        private bool CheckTableVersion()
        {
            return true;
        }

        private Version GetInfo_Version()
        {
            // Returns null, so callers comparing the result with another Version must guard
            // against null before calling CompareTo or reading its fields.
            return null;
        }

        /// <summary>
        /// 获取数据库相关信息
        /// </summary>
        public string Get_DBInfo(DBInfoKey key)
        {
            // Returns null for every key; callers must treat null as "no value" before using the
            // string.
            return null;
        }

        /// <summary>
        /// 向数据库的Option表中插入键值对
        /// </summary>
        public bool Insert_DBInfo(DBInfoKey key, string value)
        {
            // Returns true for any key and value, null included; nothing is stored, so a later
            // Get_DBInfo for the same key still returns null.
            return true;
        }

        /// <summary>
        /// 向数据库中的Option中插入键值对
        /// </summary>
        private bool Update_DBInfo_TableVersion(Version version, SQLiteConnection conn)
        {
            // Returns true whatever version and connection are passed.
            return true;
        }

        /// <summary>
        /// The two Inert_DBInfo overloads differ only in whether a connection is supplied; both
        /// return true without reading their arguments.
        /// </summary>
        private bool Inert_DBInfo(DBInfoKey key, string value, SQLiteConnection conn)
        {
            return true;
        }

        private bool Inert_DBInfo_Version(Version value)
        {
            return true;
        }

        private bool Inert_DBInfo(DBInfoKey key, string value)
        {
            return true;
        }

        //iTunesDLL offset
        #region iTunes Offset

        public int Get_DBInfo_iTunesDllOffset(string iTunesVer)
        {
            // Returns 0 for any version string, whether or not Update_DBInfo_iTunesDllOffset was
            // called for that version.
            return 0;
        }
        /// <summary>
        /// Returns true; the offset passed in is not kept, which is why the getter above still
        /// returns 0.
        /// </summary>
        public bool Update_DBInfo_iTunesDllOffset(string iTunesVer, int offset)
        {
            return true;
        }
        //Guid offset
        public string Get_DBInfo_iTunesGuidOffset(string iTunesVer)
        {
            // Returns null for any version string; this getter and Get_DBInfo_iTunesOffset hand
            // back null, not an empty string.
            return null;
        }
        public bool Update_DBInfo_iTunesGuidOffset(string iTunesVer, string offset)
        {
            return true;
        }
        //NetWork Offset
        public string Get_DBInfo_iTunesOffset(string iTunesVer)
        {
            return null;
        }
        public bool Update_DBInfo_iTunesOffset(string iTunesVer, string offset)
        {
            return true;
        }
        #endregion

        #region PlayRecord

        /// <summary>
        /// Returns default(DateTime), which is DateTime.MinValue; callers comparing it with real
        /// play times will find it earlier than any of them.
        /// </summary>
        public DateTime Get_PlayRecord_LastPlayTime()
        {
            return default(DateTime);
        }

        private bool Check_PlayRecord()
        {
            return true;
        }

        /// <summary>
        /// Returns null whatever filter text and top flag are passed, so callers must check for
        /// null before iterating or reading Count.
        /// </summary>
        public List<PlayNote> Get_PlayRecord_All(string sqlParam, bool isTop2000)
        {
            return null;
        }
        /// <summary>
        /// 获取未上传的播放记录
        /// </summary>
        public List<PlayNote> Get_PlayRecord_NotUpload()
        {
            // Returns null, not an empty list.
            return null;
        }
        /// <summary>
        /// 插入播放记录
        /// </summary>
        public bool Insert_PlayRecord(PlayNote note)
        {
            // Returns true; the note is not read, so passing null still reports success.
            return true;
        }
        /// <summary>
        /// 插入播放记录
        /// </summary>
        public bool Insert_PlayRecord(List<PlayNote> lstNote)
        {
            // The list overload likewise returns true for null, empty or non-empty lists.
            return true;
        }
        /// <summary>
        /// 获取最近播放的音乐列表
        /// </summary>
        public List<MusicInfo> Get_PlayRecord_Recent()
        {
            // Returns null; the count overload below does the same for any count, zero or negative
            // included.
            return null;
        }
        /// <summary>
        /// 获取最近播放的count首音乐列表
        /// </summary>
        public List<MusicInfo> Get_PlayRecord_Recent(int count)
        {
            return null;
        }
        #endregion

        #region MusicInfo

        /// <summary>
        /// Each MusicInfo insert, update and delete from here through Delete_MusicInfo returns true
        /// whether the record, list, state or path passed is null, empty or filled.
        /// </summary>
        public bool Insert_MusicInfo_MusicBaseInfo(MusicInfo info)
        {
            return true;
        }

        public bool Insert_MusicInfo_MusicBaseInfo(List<MusicInfo> listMusicInfo)
        {
            return true;
        }

        public bool Update_MusicInfo_MusicBaseInfo_ModFile(MusicInfo info, MusicState state)
        {
            return true;
        }

        public bool Update_MusicInfo_MusicBaseInfo_ModFile(List<MusicInfo> listMusicInfo, MusicState state)
        {
            return true;
        }

        public bool Update_MusicInfo_MusicBaseInfo_DelFile(MusicInfo info)
        {
            return true;
        }

        public bool Update_MusicInfo_MusicBaseInfo_DelFile(List<MusicInfo> listMusicInfo)
        {
            return true;
        }

        public bool Update_MusicInfo_MusicBaseInfo_DelFile(List<string> listPaths)
        {
            return true;
        }

        /// <summary>
        /// 插入新音乐
        /// </summary>
        public bool Insert_MusicInfo(MusicInfo info)
        {
            return true;
        }
        /// <summary>
        /// 插入多个音乐信息
        /// </summary>
        /// <param name="listMusicInfo">音乐信息链表</param>
        public bool Insert_MusicInfo(List<MusicInfo> listMusicInfo)
        {
            return true;
        }
        /// <summary>
        /// 更新已有的音乐信息
        /// </summary>
        public bool Update_MusicInfo_Mp3Info(MusicInfo info)
        {
            return true;
        }
        /// <summary>
        /// 更新已有的音乐信息
        /// </summary>
        public bool Update_MusicInfo_Mp3Info(List<MusicInfo> lstInfo)
        {
            return true;
        }
        /// <summary>
        /// 更新写了文件形状的状态
        /// </summary>
        public bool Update_MusicInfo_WaveAnalysis(string file_path, bool isAnalysis)
        {
            return true;
        }
        /// <summary>
        /// 更新数据库musicInfo表中的单个musicInfo记录中的wave字段
        /// </summary>
        public bool Update_MusicInfo_Wav(string file_path, byte[] wave)
        {
            // The wave byte array is not read or copied; a null array also yields true.
            return true;
        }

        /// <summary>
        /// 更新数据中本行所在文件Path对应的lrc_path
        /// </summary>
        public bool Update_MusicInfo_Lrc(string file_path, string lrc_path)
        {
            return true;
        }

        /// <summary>
        /// 更新文件是否存在的bit
        /// </summary>
        public bool Update_MusicInfo_Exist(FileState state, string filePath)
        {
            return true;
        }
        /// <summary>
        /// 更新过滤出同步列表bit
        /// </summary>
        public bool Update_MusicInfo_Exist_InPlayList(PlaylistState state, string filePath)
        {
            return true;
        }

        /// <summary>
        /// 更新过滤出同步列表bit
        /// </summary>
        public bool Update_MusicInfo_Exist_InPlayList(PlaylistState state, string filePath, FileState fileState)
        {
            return true;
        }

        public bool Update_MusicInfo_Exist_InPlayList(PlaylistState state, List<MusicInfo> lstInfos, FileState fileState)
        {
            return true;
        }

        public bool Update_MusicInfo_Exist_InPlayList(PlaylistState state, List<string> lstPaths, FileState fileState)
        {
            return true;
        }

        public bool Update_MusicInfo_Exist_InPlayList_byFolder(PlaylistState state, string folder)
        {
            return true;
        }

        public bool Update_MusicInfo_Exist_InPlayList_byFolder(PlaylistState state, List<string> listFolders)
        {
            return true;
        }

        /// <summary>
        /// 删除已有的音乐信息
        /// </summary>
        public bool Delete_MusicInfo(Mp3Info info)
        {
            return true;
        }
        /// <summary>
        /// 删除已有的音乐信息
        /// </summary>
        public bool Delete_MusicInfo(string file_path)
        {
            return true;
        }

        /// <summary>
        /// 获取对应state没有做分析的音乐
        /// </summary>
        public List<string> Get_MuiscInfo_NeedAnalyseTagFile()
        {
            // Returns null rather than an empty list; Get_MuiscInfo_NeedCreateWaveFile below
            // behaves the same way.
            return null;
        }

        /// <summary>
        /// Returns a null dictionary; callers indexing or enumerating the result must check for
        /// null first, as with Get_MuiscInfo below.
        /// </summary>
        public Dictionary<string, PlaylistState> Get_MuiscInfo_InPlaylist()
        {
            return null;
        }

        public Dictionary<string, PlaylistState> Get_MuiscInfo()
        {
            return null;
        }

        /// <summary>
        /// 获取对应state没有做分析的波形音乐
        /// </summary>
        public List<string> Get_MuiscInfo_NeedCreateWaveFile()
        {
            return null;
        }

        /// <summary>
        /// Returns null for any state and path; callers reading fields of the result must check for
        /// null.
        /// </summary>
        public MusicInfo Get_MusicInfo_ByFilePath(MusicState state, string filePath)
        {
            return null;
        }

        /// <summary>
        /// Returns null, not an empty array, for any file path.
        /// </summary>
        public byte[] GetAll_MusicInfo_Wave(string filepath)
        {
            return null;
        }

        public DateTime Get_MusicInfo_LastInsertTime()
        {
            // Returns DateTime.MinValue, the default value, as the last insert time.
            return default(DateTime);
        }

        /// <summary>
        /// 获取全部音乐
        /// </summary>
        public List<MusicInfo> GetAll_MusicInfo(MusicState state)
        {
            // Every GetAll_MusicInfo overload, from this one up to the one taking isNewConn,
            // returns null; adding filter arguments does not change the result.
            return null;
        }

        /// <summary>
        /// 获取所有视频信息
        /// </summary>
        public List<MusicInfo> GetAll_VedioInfo()
        {
            return null;
        }

        /// <summary>
        /// 获取对应state的音乐
        /// </summary>
        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, string folder)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, string folder, string filePath)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, string folder, string filePath, int count)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, string folder, string filePath, int count, PlaylistState file_playlist)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, string folder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, List<string> listFolder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, List<string> listFolder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert, string title, string artist)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, List<string> listFolder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert, string title, string artist, Media_Kind kind)
        {
            return null;
        }

        public List<MusicInfo> GetAll_MusicInfo(MusicState state, FileState file_state, string category, List<string> listFolder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert, string title, string artist, Media_Kind kind, bool isNewConn)
        {
            return null;
        }

        /// <summary>
        /// Returns null without using conn.
        /// </summary>
        public List<MusicInfo> GetAll_MusicInfo_Old(SQLiteConnection conn)
        {
            return null;
        }

        public int GetAll_MusicInfo_Count(MusicState state, FileState file_state, string category, List<string> listFolder, string filePath, int count, PlaylistState file_playlist, DateTime lastInsert, string title, string artist, Media_Kind kind)
        {
            // Returns 0 for any combination of filters; GetAll_MusicInfoCount below likewise
            // returns 0.
            return 0;
        }

        public int GetAll_MusicInfoCount(FileState file_state, PlaylistState file_playlist)
        {
            return 0;
        }

        /// <summary>
        /// The three FilePath lookups return null for any folder, folder list or DNA string.
        /// </summary>
        public List<string> Get_MusicInfo_FilePath_byFolders(string folder)
        {
            return null;
        }

        public List<string> Get_MusicInfo_FilePath_byFolders(List<string> lstFolders)
        {
            return null;
        }

        public List<string> Get_MusicInfo_FilePath_byDNA(string strDNA)
        {
            return null;
        }

        public bool Check_MusicInfo_Exist_InPlayList(string strPath)
        {
            // Returns true for any path, null included.
            return true;
        }

        /// <summary>
        /// 查询本地所有的媒体库分类
        /// </summary>
        public DataTable GetAll_Category()
        {
            // Returns null rather than an empty DataTable, so callers must check before reading
            // Rows.
            return null;
        }

        public string Get_LrcPath(string file_path)
        {
            // Returns null for any file path; callers using the result as a path must check for
            // null first.
            return null;
        }

        public int GetAllMusiCount()
        {
            // This count and the statistics counters below it all return 0; GetMuRateCountB does
            // so whatever the lowRate and highRate bounds are.
            return 0;
        }

        public int GetMuRateCountB(int lowRate, int highRate)
        {
            return 0;
        }
        public int GetMuCountHasPic()
        {
            return 0;
        }

        public int GetMUCountInfoH()
        {
            return 0;
        }
        public int GetMUCountInfoM()
        {
            return 0;
        }
        public int GetMUCountInfoL()
        {
            return 0;
        }
        public int GetMUCountHealthH()
        {
            return 0;
        }
        public int GetMUCountHealthM()
        {
            return 0;
        }
        public int GetMUCountHealthL()
        {
            return 0;
        }

        public DataTable GetFavArtist()
        {
            // GetFavArtist and the two top-ten queries after it return null rather than empty
            // tables.
            return null;
        }
        public DataTable GetAristTop10()
        {
            return null;
        }

        public DataTable GetSongTop10()
        {
            return null;
        }

        #endregion

        #region MonitoredFolder

        public bool Insert_MonitoredFolder(FolderInfo fInfo, bool isAtLast)
        {
            // Each monitored-folder insert returns true; neither isAtLast nor the list contents
            // are read.
            return true;
        }

        public bool Insert_MonitoredFolder(List<FolderInfo> list)
        {
            return true;
        }

        public bool Insert_MonitoredFolder(List<FolderInfo> list, bool isAtLast)
        {
            return true;
        }

        public FolderInfo Get_MonitoredFolder(string strFolder)
        {
            // Returns null for any folder string, so callers must handle a missing FolderInfo.
            return null;
        }

        public List<FolderInfo> GetAll_MonitoredFolder()
        {
            // Both GetAll_MonitoredFolder overloads return null; the state filter makes no
            // difference.
            return null;
        }

        public List<FolderInfo> GetAll_MonitoredFolder(MonitorState m_state)
        {
            return null;
        }

        public bool Update_MonitoredFolderNotExist(string music_Folder)
        {
            // Returns true for a single folder, as does the list overload below.
            return true;
        }

        public bool Update_MonitoredFolderNotExist(List<string> lstFolders)
        {
            return true;
        }



        public List<FolderInfo> GetAll_MonitoredFolder_Old(SQLiteConnection conn)
        {
            // Returns null without using conn.
            return null;
        }
        #endregion

        #region FavouritePath

        public bool Insert_FavoritePath4Android(string identifier, string path)
        {
            // Returns true; the identifier and path are not read.
            return true;
        }

        public bool Insert_FavoritePath(string identifier, bool jailbreaked, string path)
        {
            return true;
        }

        private bool Insert_FavoritePath(string identifier, bool jailbreaked, List<string> listPath, bool deleteFirst)
        {
            // This private list overload takes a deleteFirst flag and returns true without reading
            // any argument.
            return true;
        }

        public bool Insert_FavoritePath_Old(Dictionary<string, bool> dict)
        {
            // Returns true for any dictionary, null included.
            return true;
        }
        public bool Delete_FavoritePath(string identifier, string path)
        {
            return true;
        }

        public bool Delete_FavoritePath(string identifier, List<string> listPath)
        {
            return true;
        }

        public Dictionary<string, bool> Get_FavoritePath(string identifier)
        {
            // Both Get_FavoritePath overloads return null; bIsAdb does not change that.
            return null;
        }

        public Dictionary<string, bool> Get_FavoritePath(string identifier, bool bIsAdb)
        {
            return null;
        }
        public bool CheckPathExist(List<string> lstPaths)
        {
            // Returns true for any list, null or empty included.
            return true;
        }

        public Dictionary<string, bool> Get_FavoritePath_Old(SQLiteConnection conn)
        {
            // Returns null without using conn.
            return null;
        }

        #endregion

        #region OpenWith

        /// <summary>
        /// 向数据库中插入一条打开方式记录
        /// </summary>
        public bool Insert_OpenWith_Soft(string UDID, FileSharingType type, string SKU)
        {
            // Returns true for any UDID, sharing type and SKU.
            return true;
        }
        public bool Insert_OpenWith_Soft(string UDID, Dictionary<FileSharingType, string> dict)
        {
            // Returns true for any UDID and dictionary, null included.
            return true;
        }
        public bool Delete_OpenWith_Soft(string UDID, FileSharingType type, string SKU)
        {
            return true;
        }

        public Dictionary<FileSharingType, string> Get_OpenWith_Soft(string UDID)
        {
            // Returns null; the overload below, also returning null, has its key and value types
            // swapped, mapping a string to a FileSharingType.
            return null;
        }
        public Dictionary<string, FileSharingType> Get_OpenWith_Soft(string UDID, FileSharingType sharingType)
        {
            return null;
        }

        #endregion

        #region MediaConvert

        /// <summary>
        /// 根据input插入
        /// </summary>
        public bool Insert_MediaConvert(string UDID, MediaConvertInfo info)
        {
            // Returns true; neither the UDID nor the info is read.
            return true;
        }

        public bool Delete_MediaConvert(string strInputPath)
        {
            // Returns true for any input path; the list overload below does the same.
            return true;
        }

        public bool Delete_MediaConvert(List<string> listInputPath)
        {
            return true;
        }

        public bool Update_MediaConvert(string strFilePath, MediaConvertStatus status)
        {
            // Returns true whatever path and status are passed.
            return true;
        }

        public Dictionary<string, MediaConvertInfo> Get_MediaConvert()
        {
            // Returns null rather than an empty dictionary.
            return null;
        }

        #endregion

        /// <summary>
        /// Releases nothing, since no connection is opened in this class, and Instance() keeps
        /// handing out the same object after Dispose.
        /// </summary>
        public void Dispose()
        {
        }
    }
}
