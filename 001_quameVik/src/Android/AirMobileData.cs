/*
 * Connects the PC to one phone and works on it through AirSocket requests. It lists folders,
 * copies files in both directions in Base64 pieces, and sends screen-sharing input as URL
 * commands. Folder listings fetched by GetFiles are kept in two dictionaries guarded by
 * fileCacheLock: one list per parent folder and one entry per full path. The GetFileInfo, Exists
 * and DeleteFromCache family read and prune these dictionaries, and an upload drops its target
 * folder's list so the next listing is fetched fresh. Transfer loops run until the offset reaches
 * the size and check the cancel flags that StopFileTransfer sets before each piece. GetFileJson
 * needs the socket made by the two-argument constructor, while the mirror commands return false
 * without one.
 */
using System;
using System.IO;
using System.Xml;
using System.Net;
using System.Web;
using System.Linq;
using System.Threading;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using Thread = System.Threading.Thread;
using System.ServiceProcess;
using Microsoft.Win32;
using System.Data.SQLite;
using System.Xml.Serialization;
using System.Diagnostics.CodeAnalysis;
using System.Threading.Tasks;
using NAudio.Wave;
using NAudio.CoreAudioApi;
using NLog;
using NUnit.Framework;
using quameVik.CoreFoundation;
using QRCoder;
using System.Collections.Concurrent;
using System.Collections.Specialized;
using quameVik.CoreModule;

namespace quameVik.Android
{
    /// <summary>
    /// 与手机进行交互
    /// </summary>
    public class AirMobileData : IAirMobileDeviceData
    {
        #region Constructor

        /// <summary>
        /// 空的构造函数
        /// </summary>
        public AirMobileData()
        {
        }

        /// <summary>
        /// 保存Device对象
        /// </summary>
        /// <param name="dev">设备</param>
        public AirMobileData(AirDevice dev)
        {
            // The device is kept for DeviceID and DeviceName, and every socket request names it
            // alongside the URL.
            this.mDevice = dev;
            // The socket is built from the same device, and GetFileJson, SendText and
            // SendMirrorCommand send all their requests through it.
            this.mSocket = new AirSocket(dev);
        }

        #endregion
        #region Private Properties
        /// <summary>
        /// 设备
        /// </summary>
        protected AirDevice mDevice;

        /// <summary>
        /// 与设备通讯的套接字
        /// </summary>
        protected AirSocket mSocket;

        /// <summary>The device this data belongs to.</summary>
        protected AirDevice CurrentDevice
        {
            get { return mDevice; }
        }

        /// <summary>
        /// Gives null instead of throwing when the object was built with the empty constructor, and
        /// DeviceName behaves the same way.
        /// </summary>
        public string DeviceID { get { return mDevice == null ? null : mDevice.DeviceID; } }

        public string DeviceName { get { return mDevice == null ? null : mDevice.DeviceName; } }

        /// <summary>
        /// 按父目录缓存的文件列表
        /// </summary>
        private Dictionary<string, List<AndroidFileEntry>> fileEntriesDictionaries = new Dictionary<string, List<AndroidFileEntry>>();

        /// <summary>
        /// 按路径缓存的文件信息
        /// </summary>
        private Dictionary<string, AndroidFileEntry> fileEntryCache = new Dictionary<string, AndroidFileEntry>();

        /// <summary>Guards the two file caches above: a folder can be listed on several threads at once.</summary>
        private readonly object fileCacheLock = new object();

        /// <summary>
        /// 相册缓存
        /// </summary>
        private Dictionary<string, AndroidPhotoLibrary> photoLibraries = new Dictionary<string, AndroidPhotoLibrary>();

        /// <summary>
        /// Gallery用于删除缩略图的地址
        /// </summary>
        private string smallVideoPath = "\"";

        /// <summary>
        /// Gallery用于删除缩略图的地址
        /// </summary>
        private string originalVideoPath = "\"";
        #endregion
        
        #region Public Properties

        /// <summary>
        /// Starts true, so a phone counts as having an SD card until something sets this to false.
        /// </summary>
        private bool _HasSDCard = true;

        /// <summary>
        /// 是否拥有SD卡，如果手机没有SD卡，则为false，默认为true
        /// </summary>
        public bool HasSDCard
        {
            get
            {
                return this._HasSDCard;
            }
            set
            {
                if (this._HasSDCard != value)
                    this._HasSDCard = value;
            }
        }

        /// <summary>
        /// Null until something sets it, and GetSDPath returns it unchanged.
        /// </summary>
        private string _SDPath = null;

        /// <summary>
        /// 内置SD卡的路径
        /// </summary>
        public string SDPath
        {
            get { return this._SDPath; }
            set
            {
                if (this._SDPath != value)
                    this._SDPath = value;
            }
        }
        
        /// <summary>
        /// Starts true, like the internal card flag, until something sets it to false.
        /// </summary>
        private bool _HasExtSDCard = true;

        /// <summary>
        /// 是否插入外置SD卡
        /// </summary>
        public bool HasExtSDCard
        {
            get
            {
                return this._HasExtSDCard;
            }
            set
            {
                if (this._HasExtSDCard != value)
                    this._HasExtSDCard = value;
            }
        }

        private string _m_VideoID = null;

        /// <summary>
        /// 视频的ID
        /// </summary>
        public string m_VideoID
        {
            get { return this._m_VideoID; }
            set
            {
                if (this._m_VideoID != value)
                    this._m_VideoID = value;
            }
        }

        private string _ExtSDPath = null;

        /// <summary>
        /// 外置SD卡路径
        /// </summary>
        public string ExtSDPath
        {
            get { return this._ExtSDPath; }
            set
            {
                if (this._ExtSDPath != value)
                    this._ExtSDPath = value;
            }
        }
        #endregion

        #region Public Method
        /// <summary>
        /// 启动LAN局域网连接
        /// </summary>
        /// <param name="dev"></param>
        public void LinkLANVnc(AirDevice dev)
        {
            // A separate instance does the link on a pool thread, so the caller returns at once.
            // LinkDevice works on the device's own client, not on either instance's mSocket.
            AirMobileData data = new AirMobileData(dev);

            ThreadPool.QueueUserWorkItem((m) =>
            {
                // dev.PTAirLink is read when the work item runs, not when it is queued.
                data.LinkDevice(dev, dev.PTAirLink);
            });
        }

        /// <summary>
        /// 连接设备服务 
        /// </summary>
        /// <param name="dev"></param>
        public void LinkDevice(AirDevice dev)
        {
            this.LinkDevice(dev, dev.PTAirLink);
        }

        /// <summary>
        /// 连接设备服务 
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="linkType"></param>
        public void LinkDevice(AirDevice dev, AirLinkDeviceType linkType)
        {
            // When a service is known, a client already tagged with this device's uuid is replaced
            // by a fresh one for the service and IP. A client tagged with another uuid, or a
            // matching one with no service, is kept as it is.
            if (dev.client != null && dev.uuid == dev.client.uuid && dev.service != null)
            {
                dev.client = new AirSocket(dev.service, dev.ip);
                // The uuid tag is what the first test compares on the next call.
                dev.client.uuid = dev.uuid;
            }
            else if (dev.client == null)
            {
                // With no client yet, one is made even when service is null.
                dev.client = new AirSocket(dev.service, dev.ip);
                dev.client.uuid = dev.uuid;
            }
            // Only the OPENSSL link type sends a command; for any other type the method ends after
            // the client setup.
            if (linkType == AirLinkDeviceType.OPENSSL)
            {
                AirDeviceSSLCommargs args = new AirDeviceSSLCommargs();
                // The command code is the set-SSL system command, and the start-TLS option rides
                // in the position field.
                args.code = (int)AirDeviceCommandMap.SYS_CMD_SETSSL;
                args.position = (int)AirSSLOption.OP_STARTTLS;
                dev.PTAirLink = AirLinkDeviceType.OPENSSL;

                // The device is marked online and its link type is set before the write, so both
                // fields have already changed if the write throws.
                dev.status = AirDeviceStatus.STATUS_ONLINE;
                dev.client.Write(args);
            }
        }

        /// <summary>
        /// 电脑与设备之间的连接状态是否正常
        /// </summary>
        /// <param name="dev">设备</param>
        /// <returns>所得结果</returns>
        public string SendAirCloudConnectStatus(AirDevice dev)
        {
            // Every device gets the empty string here.
            return "";
        }

        /// <summary>
        /// 从手机上得到UTS信息
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public AirCloudUTS GetUTSFromPhone(AirDevice dev)
        {
            // Callers get null and must check for it before reading any UTS field.
            return null;
        }

        /// <summary>
        /// 解析成AirCloudUTS对象
        /// </summary>
        /// <param name="strAskUTS"></param>
        /// <returns></returns>
        public static AirCloudUTS ParseUTS(string strAskUTS)
        {
            return null;
        }

        /// <summary>
        /// 向手机请求列表
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="lngPhotoLTS"></param>
        /// <param name="lngVideoLTS"></param>
        /// <returns></returns>
        public string AskList(AirDevice dev, long lngPhotoLTS, long lngVideoLTS)
        {
            // Both timestamps are ignored and the empty string comes back.
            return "";
        }

        /// <summary>
        /// 请求拷贝某文件
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="filePath"></param>
        /// <param name="intProgress"></param>
        /// <param name="intTotal"></param>
        /// <returns></returns>
        public string SendFileStatus(AirDevice dev, string filePath, int intProgress, int intTotal)
        {
            return "";
        }

        /// <summary>
        /// 备份完成回复成功或失败
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public string UpdateLTS(AirDevice dev, bool isBackupSuccess)
        {
            // A null device gives "error"; any other device gives the empty string, whatever
            // isBackupSuccess is.
            if (dev == null)
                return "error";

            return "";
        }

        /// <summary>
        /// 取消备份
        /// </summary>
        /// <param name="dev">设备</param>
        /// <returns>所得结果</returns>
        public string CancelBackup(AirDevice dev)
        {
            return "";
        }

        /// <summary>
        /// 下载文件
        /// </summary>
        /// <param name="dev">设备</param>
        /// <param name="filePath">文件的路径</param>
        /// <param name="urlDownload">下载文件的URL</param>
        /// <param name="header">传输文件的头</param>
        /// <param name="args">文件的参数</param>
        /// <param name="wbRequest">web协议请求对象</param>
        /// <param name="callback">回调函数</param>
        /// <returns></returns>
        public DownloadFileFromPhoneState DownloadFile(AirDevice dev, string filePath, string urlDownload, out WebHeaderCollection header, AirFileArgs args, ref HttpWebRequest wbRequest, EventHandler<AirFileArgs> callback)
        {
            // The out header must be assigned before the method returns, so callers get null with
            // the Unknown state.
            header = null;
            return DownloadFileFromPhoneState.Unknown;
        }

        /// <summary>
        /// 发送心跳
        /// </summary>
        /// <param name="dev">设备</param>
        /// <returns>是否发送成功</returns>
        public bool SendAirCloudHeartBeat(AirDevice dev)
        {
            // Every heartbeat is reported as sent, whatever the device.
            return true;
        }

        /// <summary>
        /// 得到目录是否已经上传
        /// </summary>
        /// <param name="strPath"></param>
        /// <returns></returns>
        public ExecuteResult GetDirUploadState(string strPath)
        {
            return null;
        }

        /// <summary>
        /// 应用文件补丁
        /// </summary>
        /// <param name="strFileOnPhone"></param>
        /// <param name="strPatch"></param>
        /// <returns></returns>
        public ExecuteResult ApplyFilePatch(string strFileOnPhone, string strPatch)
        {
            return null;
        }

        /// <summary>
        /// Parses the dir upload state.
        /// </summary>
        /// <param name="strResult">The string result.</param>
        /// <returns></returns>
        private static AirDirUploadState ParseDirUploadState(string strResult)
        {
            return default(AirDirUploadState);
        }

        /// <summary>
        /// 移动文件
        /// </summary>
        public ExecuteResult MoveFileTo(string strSourceParentPath, string strTargetPath, List<string> lstSourceFileNames, List<string> lstSourceDirs, List<string> lstUris, List<string> lstChildUris, string strDuris,
            string strDchildUris, bool blnDeleteSource)
        {
            return null;
        }

        #region 图片编辑器


        #region 图片旋转

        /// <summary>
        /// 图片旋转
        /// 只适用于图片库的代理
        /// </summary>
        /// <param name="strSourceParentPath">图片路径</param>
        /// <param name="intAspect">旋转角度</param>
        /// <returns></returns>
        public ExecuteResult Rotate(string strSourceParentPath, int intAspect)
        {
            return null;
        }
        #endregion
        #endregion

        #region 器发送日志
        /// <summary>
        /// Calls made through an IAirMobileDeviceData reference reach the explicit implementation
        /// below, not this method.
        /// </summary>
        public void SendLog(AirDevice dev, int intFeedbackID)
        {

            
        }
        /// <summary>
        /// This explicit implementation can only be reached through the interface, and it reports
        /// success.
        /// </summary>
        bool IAirMobileDeviceData.SendLog(AirDevice dev, int intFeedbackID)
        {
            return true; 
        }
        #endregion

        #region 检测设备是否可连接
        /// <summary>
        /// 检测设备是否可连接
        /// 为Winodows挂起的时候，网络断开连接，导致程序TCP出现问题，需要Sleep一下事件
        /// </summary>
        /// <param name="dev">设备</param>
        /// <returns>是否可以连接</returns>
        public bool PingPhone(AirDevice dev)
        {
            
            // Reports the phone as reachable for every device, null included.
            return true;
        }
        #endregion

        #region 下载文件
        /// <summary>
        /// Downs the hd thumb.
        /// </summary>
        /// <param name="strSource">The string source.</param>
        /// <param name="intSize">Size of the int.</param>
        /// <param name="asrError">The asr error.</param>
        /// <param name="header">The header.</param>
        /// <param name="filesOnPhone">The files on phone.</param>
        /// <returns></returns>
        private bool DownHDThumb(string strSource, int intSize, AirServerRequestErrorArgs asrError,
            out WebHeaderCollection header, AirFileArgs filesOnPhone)
        {
            // The out header must be set before returning; the method reports true with a null
            // header.
            header = null;
            return true;
        }

        private DownloadFileFromPhoneState DownloadHDThumbInThread(string strSource, int intSize, AirServerRequestErrorArgs asrError,
            out WebHeaderCollection header, FileStream filesOnPhoneStream, AirFileArgs filesOnPhone, ref HttpWebRequest webRequestToSave, EventHandler<AirFileArgs> callback)
        {
            header = null;
            return DownloadFileFromPhoneState.Unknown;
        }
        #endregion

        #region Android Device Info
        /// <summary>
        /// 得到设备的信息
        /// </summary>
        private string GetPhoneSummary()
        {
            string retStr = string.Empty;

            return retStr;
        }

        /// <summary>
        /// 通过线程来返回设备信息
        /// </summary>
        public void GetDeviceSummaryThread()
        {
        }

        /// <summary>
        /// 安装APK文件
        /// </summary>
        /// <param name="strAPKPath">本地APK文件的位置</param>
        /// <returns>是否安装成功</returns>
        public ExecuteResult InstallAPK(string strAPKPath)
        {
            return null;
        }

        /// <summary>
        /// 重启手机
        /// </summary>
        /// <returns>手机重启后可直接拔线</returns>
        public ExecuteResult RestartPhone()
        {
            return null;
        }

        public void StartAutoSyncClip()
        {
            
        }

        public void StopAutoSyncClip()
        {
            
        }

        /// <summary>
        /// 代理方式得到设备的信息
        /// </summary>
        /// <param name="obj">状态参数</param>
        public void GetDeviceSummary(object obj)
        {
        }

        /// <summary>
        /// 得到Android设备信息
        /// </summary>
        /// <returns></returns>
        public virtual AndroidDeviceSummary GetDeviceSummary()
        {
            return null;
        }
        #endregion
        #region 文件相关操作

        public bool IsUsingDaemonCopyFile { get; set; }

        #region 查询目录

        /// <summary>
        /// 判断是否是有效的可显示的路径
        /// </summary>
        /// <returns>返回判断结果。</returns>
        private bool isValidPath(string path)
        {
            // Lower-casing first makes every check below case-insensitive, and a null path throws
            // here.
            path = path.ToLower();
            // Each marker can sit anywhere in the path and needs a slash on both sides. So
            // "/sdcard/data/x" is hidden, but "/sdcard/data" and "/sdcard/mydata/x" are not.
            if (path.Contains("/tencent/"))
                return false;
            if (path.Contains("/umeng/"))
                return false;
            if (path.Contains("/alipaysdk/"))
                return false;
            if (path.Contains("/backups/"))
                return false;
            if (path.Contains("/update_pattern/"))
                return false;
            if (path.Contains("/update/"))
                return false;
            if (path.Contains("/debug/"))
                return false;
            if (path.Contains("/fileserver/"))
                return false;
            if (path.Contains("/tmp/"))
                return false;
            if (path.Contains("/cache/"))
                return false;
            if (path.Contains("/data/"))
                return false;
            if (path.Contains("/duokan/"))
                return false;
            if (path.Contains("/miui/"))
                return false;
            if (path.Contains("/logs/"))
                return false;
            if (path.Contains("/baidu/"))
                return false;
            if (path.Contains("/eoe/"))
                return false;
            if (path.Contains("/sina/"))
                return false;
            if (path.Contains("/bug/"))
                return false;
            if (path.Contains("/log/"))
                return false;
            // This marker has no closing slash, so it also hides names that only begin with
            // ".airmedia", such as "/sdcard/.airmedia2/x".
            if (path.Contains("/.airmedia"))
                return false;

            // The next check is wider: it also hides names like "xreading_notes.data", with no dot
            // or slash before them.
            if (path.EndsWith("/.reading_notes.data"))
                return false;
            if (path.EndsWith("reading_notes.data"))
                return false;
            return true;
        }

        /// <summary>
        /// Returns true only when the entry passes every test below, and the first failing test
        /// returns false. It applies isValidPath's markers to FullPath and adds an "/android/" rule
        /// and rules on the name.
        /// </summary>
        private bool IsValidCreateDir(AndroidFileEntry dir)
        {
            // A folder may be created only for a non-file entry with a non-blank Path. FullPath and
            // Name must be non-null, or the calls below throw.
            if (string.IsNullOrWhiteSpace(dir.Path) || dir.FileType == AndroidFileTypes.AIR_TYPE_FILE)
                return false;

            // FullPath is lower-cased again for each test, so every FullPath check ignores case.
            if (dir.FullPath.ToLower().Contains("/tencent/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/umeng/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/alipaysdk/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/backups/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/update_pattern/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/update/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/debug/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/fileserver/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/tmp/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/cache/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/data/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/duokan/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/miui/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/logs/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/baidu/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/eoe/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/sina/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/bug/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/log/"))
                return false;
            if (dir.FullPath.ToLower().Contains("/.airmedia"))
                return false;
            // Unlike isValidPath, this list also refuses anything under an "/android/" folder. The
            // EndsWith test further down catches the folder itself.
            if (dir.FullPath.ToLower().Contains("/android/"))
                return false;
            // These are exact matches only: "/" and "/f" are refused, while "/f/x" passes this
            // test.
            if (dir.FullPath == "/" || dir.FullPath == "/f")
                return false;

            // Any name containing "system" in any case is refused, for example "MySystemFiles".
            if (dir.Name.ToLower().Contains("system"))
                return false;
            // A dot-name longer than one character, such as ".hidden", is refused, but a bare "."
            // passes this test.
            if (dir.Name.Length > 1 && dir.Name[0] == '.')
                return false;
            // Unlike the FullPath checks, these Path checks are case-sensitive.
            if (dir.Path.EndsWith("/.reading_notes.data"))
                return false;
            if (dir.Path.EndsWith("reading_notes.data"))
                return false;
            // Catches "/sdcard/Android" with no trailing slash, which the "/android/" test misses.
            if (dir.FullPath.ToLower().EndsWith("/android"))
                return false;
            return true;
        }

        /// <summary>
        /// 解析单个文件的信息
        /// </summary>
        /// <param name="strDir">所在目录</param>
        /// <param name="fileItem">文件的数据</param>
        /// <param name="dictEntry">文件缓存</param>
        /// <returns>文件实体</returns>
        public static AndroidFileEntry ParseOneFile(string strDir, IJsonType fileItem, Dictionary<string, AndroidFileEntry> dictEntry)
        {
            // Returns null for anything that is not a JSON object or has no name, and GetFiles
            // skips such items.
            JsonObject item = fileItem as JsonObject;
            if (item == null || string.IsNullOrEmpty(item.get("name")))
                return null;
            // The child path is strDir without its trailing slashes, then "/", then the name. For
            // example, "/sdcard/" and "a.jpg" give "/sdcard/a.jpg", and a strDir of "/" gives
            // "/a.jpg".
            string strPath = strDir.TrimEnd('/') + "/" + item.get("name");
            // The entry is a directory only when the "dir" field is exactly 1.
            AndroidFileEntry entry = new AndroidFileEntry(strPath, item.getInt("dir") == 1);
            entry.Size = item.getLong("size");
            // "time" is read as milliseconds after the Unix epoch in UTC, then converted to the
            // PC's local time zone.
            entry.Date = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddMilliseconds(item.getLong("time")).ToLocalTime();
            // With a cache given, a later parse of the same path replaces the earlier entry.
            if (dictEntry != null)
                dictEntry[strPath] = entry;
            return entry;
        }

        /// <summary>The path's listing from the phone: an object with result 1 and the files, or null.</summary>
        private JsonObject GetFileJson(string strUrl, NameValueCollection postData, bool blnCanRetry)
        {
            // Without post data the request is a plain fetch that may retry when blnCanRetry is
            // set. With post data the retry flag is not passed on.
            string strRet = postData == null ? this.mSocket.GetDataFromPhone(this.mDevice, strUrl, blnCanRetry) : this.mSocket.GetDataFromPhone(this.mDevice, strUrl, postData);
            // An empty reply, or one that does not start with '{' after leading whitespace, is
            // treated as failure rather than parsed.
            if (string.IsNullOrEmpty(strRet) || !strRet.TrimStart().StartsWith("{"))
                return null;
            JsonObject jo = JsonObject.Parse(strRet);
            // Only a result field of 1 counts as success. Any other value gives null, the same as
            // a failed request, so callers cannot tell the two apart.
            return jo.getInt("result") == 1 ? jo : null;
        }
               
        /// <summary>
        /// Returns the per-folder cache dictionary itself, so changes made through it reach
        /// GetFiles and the lookups below.
        /// </summary>
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<AndroidFileEntry>> FileEntriesDictionaries { get { return fileEntriesDictionaries; } } 
        /// <summary>
        /// 得到文件目录
        /// </summary>
        /// <param name="path">需要分析的路径</param>
        /// <returns>文件尸体</returns>
        public ExecuteResult GetFiles(string path)
        {
            // Uses the cached listing when present and allows a retry when it must fetch.
            ExecuteResult ret = GetFiles(path, false, true);

            return ret;
        }

        /// <summary>
        /// Refreshes as asked and allows a retry on the fetch.
        /// </summary>
        public ExecuteResult GetFiles(string infoPath, bool isRefresh)
        {
            ExecuteResult eRet = this.GetFiles(infoPath, isRefresh, true);

            return eRet;
        }
        public ExecuteResult GetFiles(string infoPath, bool isRefresh, bool blnCanRetry)
        {
            // Paths are normalised to the cache key form: null, empty and "/" become "/", and
            // other paths lose their trailing slashes, so "/sdcard/" and "/sdcard" share one
            // entry.
            string strPath = string.IsNullOrEmpty(infoPath) || infoPath == "/" ? "/" : infoPath.TrimEnd('/');
            List<AndroidFileEntry> listEntries;
            // Without refresh, a cached list is returned under the lock. On this path the Data
            // field is left unset, unlike after a fresh fetch.
            lock (this.fileCacheLock)
                if (!isRefresh && this.fileEntriesDictionaries.TryGetValue(strPath, out listEntries) && listEntries != null)
                    return new ExecuteResult { Result = true, HasReturn = true, Value = listEntries };
            // The network call runs outside the lock, so two threads can fetch the same folder at
            // once, and the later list replaces the earlier one in the cache.
            JsonObject jo = GetFileJson("/sdctl/file/list/?path=" + Uri.EscapeDataString(strPath), null, blnCanRetry);
            // A failed fetch leaves any cached list for this folder as it was.
            if (jo == null)
                return ExecuteResult.Fail;
            listEntries = new List<AndroidFileEntry>();
            lock (this.fileCacheLock)
            {
                // A reply without a "files" field gives an empty listing, which is still cached.
                foreach (JsonContainer item in (IEnumerable<JsonContainer>)jo.Get("files") ?? new JsonArray())
                {
                    // Each parsed child is also stored in fileEntryCache under its full path,
                    // which DeleteFromCache and the path lookups use. Items that cannot be parsed
                    // are skipped.
                    AndroidFileEntry entry = ParseOneFile(strPath, item, this.fileEntryCache);
                    if (entry != null)
                        listEntries.Add(entry);
                }
                // The whole new list replaces any older one for this folder.
                this.fileEntriesDictionaries[strPath] = listEntries;
            }
            // The parsed reply is returned in Data alongside the list.
            return new ExecuteResult { Result = true, HasReturn = true, Value = listEntries, Data = jo };
        }

        /// <summary>
        /// 从缓存中删除文件信息
        /// </summary>
        /// <param name="strPathWithoutSplash"></param>
        public void DeleteFromCache(string strPathWithoutSplash)
        {
            // The path must be in cache key form, without a trailing slash, or no key will match.
            if (string.IsNullOrWhiteSpace(strPathWithoutSplash))
                return;

            lock (this.fileCacheLock)
            {
                if (this.fileEntryCache.ContainsKey(strPathWithoutSplash))
                    this.fileEntryCache.Remove(strPathWithoutSplash);

                // The part after the last '/' is the file name and the part before it is the
                // parent folder key, so "/sdcard/a.jpg" gives "/sdcard" and "a.jpg". For "/a.jpg"
                // the parent key is the empty string, not the "/" key GetFiles uses for the root.
                int intSplashIndex = strPathWithoutSplash.LastIndexOf("/");

                // A path with no '/' has no parent listing to update.
                if (intSplashIndex == -1)
                    return;

                string strParentPath = strPathWithoutSplash.Substring(0, intSplashIndex);
                string strFileName = strPathWithoutSplash.Substring(intSplashIndex + 1);

                if (this.fileEntriesDictionaries.ContainsKey(strParentPath) && this.fileEntriesDictionaries[strParentPath] != null)
                {
                    for (int i = 0; i < this.fileEntriesDictionaries[strParentPath].Count; i++)
                    {
                        AndroidFileEntry oldEntry = this.fileEntriesDictionaries[strParentPath][i];

                        // Matching is by Name within the parent's list and is case-sensitive; only
                        // the first match is removed.
                        if (oldEntry == null || oldEntry.Name != strFileName)
                            continue;

                        // The loop stops right after this removal, so the shifted indexes are
                        // never read.
                        this.fileEntriesDictionaries[strParentPath].Remove(oldEntry);

                        // The entry's FullPath key is removed too, in case the cache stored it under a
                        // different spelling than the path passed in.
                        if (this.fileEntryCache.ContainsKey(oldEntry.FullPath))
                            this.fileEntryCache.Remove(oldEntry.FullPath);

                        break;
                    }
                }
            }
        }

        /// <summary>
        /// 从缓存中得到文件信息
        /// </summary>
        /// <param name="strPathWithoutSplash">文件路径，注意不携带最后的分隔符</param>
        /// <returns></returns>
        public AndroidFileEntry GetFileInfoFromCache(string strPathWithoutSplash)
        {
            AndroidFileEntry aInfo = null;
            // The lookup runs on a pool task while this thread waits. An exception inside it
            // surfaces from Wait as an AggregateException.
            Task.Factory.StartNew(() =>
            {
                aInfo = this.GetFileInfo(strPathWithoutSplash, false);
            }).Wait();
            return aInfo;
        }

        public AndroidFileEntry GetFileInfo(string infoPath)
        {
            return this.GetFileInfo(infoPath, false);
        }

        public AndroidFileEntry GetFilePathInfo(string infoPath, out List<AndroidFileEntry> listEntries)
        {
            if (string.IsNullOrWhiteSpace(infoPath))
            {
                listEntries = null;
                return null;
            }

            // Looks up the parent folder, not the path itself, so "/sdcard/a.jpg" queries
            // "/sdcard". A path with no '/' makes LastIndexOf return -1, and Substring then
            // throws.
            string parentPath = infoPath.Substring(0, infoPath.LastIndexOf("/"));
            return this.GetFileInfo(parentPath, out listEntries);
        }

        public AndroidFileEntry GetFileInfo(string infoPath, out List<AndroidFileEntry> listEntries)
        {

            AndroidFileEntry info = null;
            listEntries = null;

            lock (this.fileCacheLock)
            {
                // Answers only for paths that are folder keys in the listing cache. Anything else,
                // plain files included, gives null with listEntries null.
                if (string.IsNullOrWhiteSpace(infoPath) || !this.fileEntriesDictionaries.ContainsKey(infoPath))
                    return null;

                // The entry comes from the path cache, which holds it only if the folder appeared
                // in its parent's listing. So info can be null even when the folder's own listing
                // is cached.
                info = this.fileEntryCache.ContainsKey(infoPath) ? this.fileEntryCache[infoPath] : null;


                var blnIsExists = this.fileEntriesDictionaries.TryGetValue(infoPath, out listEntries);

                if (!blnIsExists || listEntries == null)
                    return info;

                // listEntries is narrowed to entries whose FullPath matches the queried path, ignoring
                // case. Child entries normally have other paths, so this often leaves an empty list.
                listEntries = listEntries.FindAll(m => m != null && string.Equals(m.FullPath, infoPath, StringComparison.CurrentCultureIgnoreCase));
                return info;
            }
        }

        public List<AndroidFileEntry> GetSingleFileInfo(string filePath, bool blnRefesh = false)
        {
            List<AndroidFileEntry> res = new List<AndroidFileEntry>();
            // The optional flag is passed on as GetFileInfo's refresh flag, and a miss gives an
            // empty list rather than null.
            AndroidFileEntry fInfo = GetFileInfo(filePath, blnRefesh);

            if (fInfo == null)
                return res;
            res.Add(fInfo);

            return res;
        }

        /// <summary>
        /// 从缓存里面得到文件
        /// </summary>
        /// <param name="filePath">路径，不能以友好的路径格式"/"结尾</param>
        /// <returns>返回这个文件</returns>
        public AndroidFileEntry GetSingleFileInfoFromCache(string filePath)
        {
            AndroidFileEntry result = null;

            Task.Factory.StartNew(() =>
            {
                result = this.GetFileInfo(filePath, false);
            }).Wait();

            return result;
        }

        /// <summary>
        /// 得到某文件/文件夹列表
        /// </summary>
        /// <param name="path">路径</param>
        /// <param name="refreshFlag">刷新得到</param>
        /// <param name="isDir">是否为文件夹</param>
        /// <returns>是否成功获取</returns>
        public AndroidFileEntry GetFileInfo(string path, bool refreshFlag, bool isDir)
        {
            // Callers get null here, so GetFileInfo(infoPath, refreshFlag) returns null whenever
            // its cached lookup misses.
            return null;
        }

        /// <summary>
        /// 得到某文件/文件夹列表
        /// </summary>
        /// <param name="infoPath">路径</param>
        /// <param name="refreshFlag">刷新得到</param>
        /// <returns>是否成功获取</returns>
        public AndroidFileEntry GetFileInfo(string infoPath, bool refreshFlag)
        {
            if (string.IsNullOrWhiteSpace(infoPath))
                return null;

            // Refreshing removes the path from fileEntryCache and from its parent's list, so the
            // cached lookup below then gives null for it.
            if (refreshFlag)
                this.DeleteFromCache(infoPath);

            List<AndroidFileEntry> listEntries = null;
            AndroidFileEntry info = this.GetFileInfo(infoPath, out listEntries);

            if (info != null)
                return info;

            // With no matching list entry the path is taken as a folder; otherwise the type of the
            // first matching entry is used.
            bool blnIsDirectory = true;

            if (listEntries != null && listEntries.Count > 0)
                blnIsDirectory = listEntries[0].IsDirectory;

            info = this.GetFileInfo(infoPath, refreshFlag, blnIsDirectory);

            if (info == null)
                return null;

            return info;
        }

        /// <summary>
        /// 得到文件或文件夹是否存在
        /// </summary>
        /// <param name="filePath">文件路径</param>
        /// <returns>文件或文件夹是否存在结果</returns>
        public bool Exists(string filePath, bool isFile)
        {
            bool isExist = false;
            if (string.IsNullOrWhiteSpace(filePath))
                return isExist;
            // Trailing slashes are dropped to match the cache keys. A cached miss is tried again
            // with refresh, which clears the path's cached entries before looking.
            filePath = filePath.TrimEnd('/');
            AndroidFileEntry fileExist = GetFileInfo(filePath, false);
            if (fileExist == null)
            {
                fileExist = GetFileInfo(filePath, true);
            }
            isExist = fileExist != null;
            if (isFile)
                return isExist;
            return fileExist != null;
        }
        #region 判断文件存在
        public bool ExistsThread(string path)
        {
            return true;
        }
        
        public void ExistsThread(object objPath)
        {
        }
        #endregion

        /// <summary>
        /// 判断文件是否存在
        /// </summary>
        /// <param name="path">文件路径</param>
        /// <returns>是否存在的结果</returns>
        public bool Exists(string path)
        {
            if (string.IsNullOrWhiteSpace(path))
                return false;

            // Three tries run in order: the plain folder lookup, the non-refresh GetFileInfo, then
            // a refresh, which first clears the path's cached entries.
            List<AndroidFileEntry> listEntries = null;
            AndroidFileEntry fileInfo = this.GetFileInfo(path, out listEntries);

            if (fileInfo != null)
                return true;

            fileInfo = this.GetFileInfo(path, false);

            if (fileInfo != null)
                return true;

            fileInfo = this.GetFileInfo(path, true);
            return fileInfo != null;
        }

        /// <summary>
        /// 判断设备上某个目录是否存在。
        /// </summary>
        /// <param name="pathDir">目录的绝对路径。</param>
        /// <returns>该路径下某个目录是否存在。</returns>
        public bool HasDirectory(string pathDir)
        {
            // A blank path counts as present here, unlike Exists, which returns false for it.
            if (string.IsNullOrWhiteSpace(pathDir))
                return true;

            return this.Exists(pathDir);
        }

        public bool CheckFolder(string strFolder)
        {
            if (string.IsNullOrWhiteSpace(strFolder))
                return false;

            // Only the cached lookup without refresh is used, and the entry's type is not checked,
            // so a file path can pass too.
            AndroidFileEntry android = this.GetFileInfo(strFolder, false);
            return android != null;
        }

        /// <summary>
        /// 创建文件夹
        /// </summary>
        /// <param name="strNewDir">新文件夹的路径</param>
        /// <returns>创建成功返回成功信息 不成功返回错误码</returns>
        private ExecuteResult CreateDir(string strNewDir)
        {
            // The new path goes in as the current path, with null as the second argument.
            ExecuteResult eRet = MakeDirByDaemon(strNewDir, null);

            return eRet;
        }
        #region MakeDirByDaemon
        public ExecuteResult MakeDirByDaemon(string strCurrentPath, string strNewDir)
        {
            return null;
        }
        #endregion
        /// <summary>
        /// 创建文件线程
        /// </summary>
        /// <param name="strNewDir"></param>
        private void CreateSingleDirThread(string strNewDir)
        {
            // The result of the call is discarded.
            this.MakeDirByDaemon(strNewDir, null);
        }

        /// <summary>
        /// 创建文件夹
        /// </summary>
        /// <param name="remoteFolder">新文件夹的路径</param>
        /// <returns>创建成功返回成功信息 不成功返回错误码</returns>
        public ExecuteResult CreateDirectory(string remoteFolder)
        {
            // This public entry goes through CreateDir to MakeDirByDaemon.
            ExecuteResult eRet = this.CreateDir(remoteFolder);

            return eRet;
        }
        #endregion
        #region 删除文件
        /// <summary>
        /// 删除单个文件(线程)
        /// </summary>
        /// <param name="devicePath">设备上文件的路径</param>
        public void DeleteFileThread(string devicePath)
        {
        }

        /// <summary>
        /// 删除文件
        /// </summary>
        /// <param name="lstFiles">文件的路径列表</param>
        /// <returns>文件删除后的返回信息</returns>
        public ExecuteResult DeleteFile(List<string> lstFiles)
        {
            // The first path also serves as the current path, so an empty list throws on the index
            // and a null list throws too.
            ExecuteResult eRet = this.DeleteByDaemon(lstFiles[0], lstFiles, null, null);
            return eRet;
        }

        /// <summary>
        /// 删除图片缩略图
        /// </summary>
        /// <param name="info">文件信息</param>
        /// <param name="lstEmptyGalleryIDs">空相册的ID列表</param>
        private void DeleteImageThumbnails(AndroidFileEntry info, List<string> lstEmptyGalleryIDs)
        {
        }

        /// <summary>
        /// 删除图片
        /// </summary>
        /// <param name="lstFiles">图片列表</param>
        /// <param name="lstVideoes">视频列表</param>
        /// <param name="lstEmptyGalleryIDs">空相册的ID列表</param>
        /// <returns>删除文件的结果</returns>
        public ExecuteResult DeleteImages(List<AndroidFileEntry> lstFiles, List<AndroidFileEntry> lstVideoes, out List<string> lstEmptyGalleryIDs)
        {
            List<string> arrID = new List<string>();
            lstEmptyGalleryIDs = new List<string>();

            // Null lists are swapped for empty ones before the thumbnail and daemon steps.
            if (lstFiles == null)
                lstFiles = new List<AndroidFileEntry>();

            if (lstVideoes == null)
            {
                lstVideoes = new List<AndroidFileEntry>();
            }
            else
            {
                // Thumbnails are handled only for videos, before the daemon delete, and null
                // entries are skipped.
                for (int i = 0; i < lstVideoes.Count; i++)
                {
                    AndroidFileEntry info = lstVideoes[i];

                    if (info == null)
                        continue;

                    this.DeleteImageThumbnails(info, lstEmptyGalleryIDs);
                }
            }
            // IDs gathered by the thumbnail step above are kept, and any IDs from the daemon
            // result are added to them.
            List<string> lstDaemonGalleryIDs;
            ExecuteResult ret = this.DeleteImageByDaemon(lstFiles, lstVideoes, out lstDaemonGalleryIDs);
            if (lstDaemonGalleryIDs != null)
                lstEmptyGalleryIDs.AddRange(lstDaemonGalleryIDs);

            return ret;
        }

        /// <summary>
        /// 修改手机文件名字
        /// </summary>
        /// <param name="oldPath">原文件路径</param>
        /// <param name="newPath">新文件路径</param>
        /// <returns>是否修改成功</returns>
        public ExecuteResult Rename(string oldPath, string newPath)
        {
            if (string.IsNullOrWhiteSpace(oldPath) || string.IsNullOrWhiteSpace(newPath))
                return null;

            // Each path is split at its last '/'. The old path gives the folder and the old name;
            // the new path gives only the new name. So "/a/x.txt" to "/b/y.txt" renames x.txt to
            // y.txt inside /a.
            int index = oldPath.LastIndexOf("/");
            string parentPath = oldPath;
            string oldName = oldPath;
            string newName = newPath;
            // An old path without '/' is used whole, both as the parent and as the name.
            if (index != -1)
            {
                parentPath = oldPath.Substring(0, index);
                oldName = oldPath.Substring(index + 1);
            }
            index = newPath.LastIndexOf("/");
            if (index != -1)
            {
                newName = newPath.Substring(index + 1);
            }

            // The type is always passed as "file", folders included.
            ExecuteResult eRet = this.Rename(parentPath, oldName, newName, "file");
            return eRet;
        }

        /// <summary>
        /// 删除图片
        /// </summary>
        /// <param name="arrIDs">图片列表</param>
        /// <param name="lstVideoes">视频列表</param>
        /// <param name="lstEmptyPhotoLib">空相册列表</param>
        /// <returns></returns>
        public ExecuteResult DeleteImageByDaemon(List<AndroidFileEntry> arrIDs, List<AndroidFileEntry> lstVideoes, out List<string> lstEmptyPhotoLib)
        {
            // The out list stays null, and DeleteImages checks for that before merging.
            lstEmptyPhotoLib = null;
            if (arrIDs == null)
                arrIDs = new List<AndroidFileEntry>();

            if (lstVideoes == null)
                lstVideoes = new List<AndroidFileEntry>();

            // The image paths are sent, followed by the video paths. Every image entry must be
            // non-null, or the Select throws. Null video entries are skipped.
            ExecuteResult eRet = this.DeleteByDaemon(null, arrIDs.Select(m => m.Path).Concat(lstVideoes.Where(m => m != null).Select(m => m.Path)).ToList(), null, null);
            return eRet;
        }
        #region 文件删除

        public ExecuteResult DeleteByDaemon(string strCurrentPath, List<string> arrFileNames, List<string> lstUris, List<string> lstChildUris)
        {
            return null;
        }

        private static string ParseMultipleExectueResultMsg(List<string> lstParseLog)
        {
            string res = null;
            // Joins with a comma and no space, so ["a","b"] gives "a,b". An empty list gives the
            // empty string, and a null list throws.
            res = String.Join(",", lstParseLog);
            return res;
        }
        #endregion
        #endregion
        #region 重命名文件
        /// <summary>
        /// 使用代理重命名文件
        /// </summary>
        /// <param name="strParentPath">父目录</param>
        /// <param name="strOldName">旧文件名</param>
        /// <param name="strNewName">新文件名</param>
        /// <param name="strType">文件类型</param>
        /// <returns>重命名结果</returns>
        public ExecuteResult Rename(string strParentPath, string strOldName, string strNewName, string strType)
        {
            return null;
        }

        public ExecuteResult RenameByDaemon(string strCurrentPath, string strOldFileName, string strNewFileName, string strType)
        {
            return null;
        }

        #endregion
        #region 刷新文件(文件操作已经无用)
        /// <summary>
        /// 重新扫描此路径
        /// </summary>
        /// <param name="path">路径</param>
        public void RescanFolder(string path)
        {

        }

        /// <summary>
        /// 是否是图片
        /// </summary>
        /// <param name="picFileName"></param>
        /// <returns></returns>
        public bool IsValidImageFile(string picFileName)
        {
            if (string.IsNullOrWhiteSpace(picFileName))
                return false;

            // GetExtension keeps the dot and returns only the last extension, so "a.tar.JPG" gives
            // ".JPG", which is then lower-cased to match. A name without an extension gives the
            // empty string and the method returns false.
            string strExt = Path.GetExtension(picFileName);

            switch (strExt.ToLower())
            {
                case ".jpg":
                case ".png":
                case ".gif":
                case ".bmp":
                case ".jpeg":
                case ".pp":
                    return true;
            }

            return false;
        }
        #endregion

        #region 拷贝文件
        #region CheckIfImageOrMusicIsValid
        public static bool CheckIfImg(string strFileName)
        {
            // There is no blank-name guard here. A null name gives a null extension and ToLower
            // throws, unlike in IsValidImageFile.
            string ext = Path.GetExtension(strFileName).ToLower();
            switch (ext)
            {
                case ".jpg":
                case ".png":
                case ".gif":
                case ".bmp":
                case ".jpeg":
                case ".pp":
                    return true;
            }
            return false;
        }

        public static bool CheckIfVideo(string strFileName)
        {
            // Only .mp4 and .3gp count, in any case, and a null name throws as in CheckIfImg.
            string ext = Path.GetExtension(strFileName).ToLower();
            switch (ext)
            {
                case ".mp4":
                case ".3gp":
                    return true;
            }
            return false;
        }
        #endregion
        public int InsModMusic { get; set; }
        public Track MusicTrack { get; set; }
        public AndroidDeviceSummary Summary { get; set; }

        public void SetAdbImportMode(string deviceHardware)
        {
        }

        #region CopyToPhone

        /// <summary>
        /// 传送单个文件到手机
        /// </summary>
        /// <param name="fileOnPC">电脑上的文件</param>
        /// <param name="fileOnPhone">手机上的文件</param>
        public bool CopyToPhone(string fileOnPC, string fileOnPhone)
        {
            // fileOnPhone is a local copy here, so any target path chosen deeper in the call is
            // not seen by the caller.
            return CopyToPhone(fileOnPC, ref fileOnPhone, null);
        }

        public bool CopyToPhone(string fileOnPC, ref string fileOnPhone, DataTransferEventHandler progressCallback)
        {
            List<string> succeedListFile = new List<string>();
            // A fresh list collects the sent paths and is dropped on return.
            return CopyToPhone(fileOnPC, ref fileOnPhone, progressCallback, ref succeedListFile);
        }

        public bool CopyToPhone(string fileOnPC, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile)
        {
            bool blnCancel = false;
            // No parent path is given, so fileOnPhone must be set here; otherwise building the
            // target from a null parent throws.
            return CopyToPhone(fileOnPC, null, ref fileOnPhone, progressCallback, ref succeedListFile, ref blnCancel, null);
        }

        /// <summary>
        /// Sends the file (or the folder, file by file) to fileOnPhone, or into strParentPathOnPhone
        /// under its own name, in pieces, calling progressCallback after each piece.
        /// </summary>
        public bool CopyToPhone(string fileOnPC, string strParentPathOnPhone, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs args)
        {
            // An empty target is built from the parent and the local name, so parent "/sdcard/"
            // and "C:\pics\a.jpg" give "/sdcard/a.jpg". Trailing slashes on the local path are
            // trimmed first so that a folder keeps its name.
            if (string.IsNullOrEmpty(fileOnPhone))
                fileOnPhone = strParentPathOnPhone.TrimEnd('/') + "/" + Path.GetFileName(fileOnPC.TrimEnd('\\', '/'));
            // The args object is made once, for the top call, and passed to every child of a
            // folder. All files then report progress through it under the top path.
            if (args == null)
                args = new DataTransferEventArgs(fileOnPhone, fileOnPC) { IsUpload = true };
            // Each call, including the one for each child of a folder, clears the stop flag before
            // sending its first piece.
            this.IsUploadCancel = false;
            if (Directory.Exists(fileOnPC))
            {
                // Folders are sent entry by entry, depth first, each child going into this target
                // under its own name. The first failure returns false and skips the rest, and an
                // empty folder returns true without any request.
                foreach (string strChild in Directory.GetFileSystemEntries(fileOnPC))
                {
                    string strChildOnPhone = null;
                    if (!CopyToPhone(strChild, fileOnPhone, ref strChildOnPhone, progressCallback, ref succeedListFile, ref blnCancel, args))
                        return false;
                }
                return true;
            }
            // This is the parent folder's cache key: "/sdcard/a.jpg" gives "/sdcard", and "/a.jpg"
            // gives "/" because Math.Max keeps at least one character.
            string strParent = fileOnPhone.Substring(0, Math.Max(fileOnPhone.LastIndexOf('/'), 1));
            using (FileStream fs = File.OpenRead(fileOnPC))
            {
                // The total is read once, before the loop, and the loop ends when the offset
                // reaches it.
                long lngTotal = fs.Length, lngOffset = 0;
                // One buffer is reused for every piece, so each request carries at most
                // TransferPieceSize bytes.
                byte[] arrBuffer = new byte[TransferPieceSize];
                args.FileSize = lngTotal;
                args.TransSize = 0;
                // Uploads also report the Downloading state while in progress.
                args.Status = TaskState.Downloading;
                // The do-while always sends at least one request, so an empty file still sends one
                // empty piece at offset 0 with total 0.
                do
                {
                    // Cancel is checked before each piece from three sources: the ref flag, the
                    // args flag, and IsUploadCancel set by StopFileTransfer. Pieces already sent
                    // stay on the phone.
                    if (blnCancel || args.Cancel || this.IsUploadCancel)
                    {
                        args.Cancel = true;
                        args.Status = TaskState.Stopped;
                        return false;
                    }
                    // Read may return fewer bytes than asked, so only intRead bytes are encoded
                    // and the offset moves by that count.
                    int intRead = fs.Read(arrBuffer, 0, arrBuffer.Length);
                    NameValueCollection postData = new NameValueCollection();
                    // Base64 grows each piece by about a third, so a full 32,768-byte piece goes
                    // as 43,692 characters.
                    postData.Add("data", Convert.ToBase64String(arrBuffer, 0, intRead));
                    // The offset and total place each piece. A 70,000-byte file goes as pieces at
                    // offsets 0, 32768 and 65536, the last carrying 4,464 bytes. Upload pieces are
                    // sent without retry.
                    if (GetFileJson(string.Format("/sdctl/file/upload/?path={0}&offset={1}&total={2}", Uri.EscapeDataString(fileOnPhone), lngOffset, lngTotal), postData, false) == null)
                    {
                        args.Status = TaskState.NetworkError;
                        return false;
                    }
                    lngOffset += intRead;
                    args.TransSize = lngOffset;
                    // Progress fires after each accepted piece, with TransSize equal to the bytes
                    // sent so far.
                    progressCallback?.Invoke(this, args);
                } while (lngOffset < lngTotal);
            }
            // The parent's cached listing is dropped so the next GetFiles fetches it fresh and
            // shows the new file; fileEntryCache is left unchanged.
            lock (this.fileCacheLock)
                this.fileEntriesDictionaries.Remove(strParent);
            // The phone path is recorded, not the PC path.
            if (succeedListFile != null)
                succeedListFile.Add(fileOnPhone);
            args.Success = true;
            args.Status = TaskState.DownloadSucceed;
            return true;
        }

        /// <summary>The bytes of a file carried by one request, both ways (as Base64 in a form field or a reply).</summary>
        private const int TransferPieceSize = 32 * 1024;

        /// <summary>
        /// 替换非法的文件名
        /// </summary>
        /// <param name="fName"></param>
        /// <returns></returns>
        public string ReplaceInvalidName(string fName)
        {
            return null;
        }
        #endregion

        #region 停止单个文件下载
        /// <summary>
        /// 停止下载
        /// </summary>
        public void StopDownload()
        {
            
        }
        #endregion
        #region 停止单个文件上传
        /// <summary>
        /// 停止单个文件上传
        /// </summary>
        public void StopUpload()
        {
            
        }
        #endregion

        #region 从手机上下载文件
        #region 下载daemon copy的压缩文件
        private bool CommDownZipFile(Socket client, string strZipFilePath, string fileOnPC, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs eArgs)
        {
            return true;
        }
        #endregion

        #region 发送多文件传输数据包
        private void HandleCommTransferCallback(object obj)
        {
            
        }

        private void HandleCommTransferData(object obj)
        {
            
        }

        private void HandleCommTransferHeader(object obj)
        {
            
        }
        #endregion

        /// <summary>
        /// 从手机上下载压缩的图片
        /// </summary>
        /// <param name="fileOnPhone">手机上压缩的图片</param>
        /// <param name="fileOnPC">保存在电脑上的路径</param>
        /// <param name="progressCallback">进度的回调</param>
        public bool DownCompressedImageFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback)
        {
            
            return true;
        }

        /// <summary>
        /// 下载手机上的文件 
        /// </summary>
        /// <param name="fileOnPhone">要下载的文件在手机上的路径</param>
        /// <param name="fileOnPC">要下载保存在电脑上的路径</param>
        public bool DownFromPhone(string fileOnPhone, string fileOnPC)
        {
            // Each overload fills in one default and passes on, ending at the seven-argument one,
            // which finds the entry and calls DownSingleFile.
            return DownFromPhone(fileOnPhone, fileOnPC, null);
        }

        /// <summary>
        /// 下载手机上的图片 
        /// </summary>
        /// <param name="info">文件信息</param>
        /// <param name="fileOnPC">电脑保存路径</param>
        /// <param name="progressCallback">进度的回调</param>
        /// <param name="blnCancel">停止下载</param>
        /// <param name="args">传输参数</param>
        public bool DownFromPhone(AndroidFileEntry info, string fileOnPC, DataTransferEventHandler progressCallback, ref bool blnCancel, DataTransferEventArgs args)
        {
            List<string> succeedListFile = new List<string>();
            // The given entry is used as is, with no listing lookup, and the list of saved paths
            // is dropped on return.
            return DownSingleFile(null, info, fileOnPC, progressCallback, ref succeedListFile, ref blnCancel, false, args);
        }

        /// <summary>
        /// 从手机上下载一个文件到另外一个文件
        /// </summary>
        /// <param name="fileOnPhone">从手机上下载到文件在手机上的路径</param>
        /// <param name="fileOnPC">存储到电脑上的文件路径</param>
        /// <param name="progressCallback">更新进度的事件</param>
        /// <returns></returns>
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback)
        {
            List<string> succeedListFile = new List<string>();
            return DownFromPhone(fileOnPhone, fileOnPC, progressCallback, ref succeedListFile);
        }

        /// <summary>
        /// 从手机上下载一个文件到另外一个文件
        /// </summary>
        /// <param name="fileOnPhone">从手机上下载到文件在手机上的路径</param>
        /// <param name="fileOnPC">存储到电脑上的文件路径</param>
        /// <param name="progressCallback">更新进度的事件</param>
        /// <param name="succeedListFile">成功目录列表</param>
        /// <returns></returns>
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile)
        {
            bool blnCancel = false;
            return DownFromPhone(fileOnPhone, fileOnPC, progressCallback, ref succeedListFile, ref blnCancel);
        }

        /// <summary>
        /// 从手机上下载多个文件
        /// </summary>
        /// <param name="fileOnPhone"></param>
        /// <param name="fileOnPC"></param>
        /// <param name="progressCallback"></param>
        /// <param name="succeedListFile"></param>
        /// <param name="blnCancel"></param>
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel)
        {
            // A null eArgs is passed on, and DownSingleFile creates one.
            return DownFromPhone(fileOnPhone, fileOnPC, progressCallback, ref succeedListFile, ref blnCancel, null);
        }

        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile,
            ref bool blnCancel, DataTransferEventArgs eArgs)
        {
            // Downloads started this way are not compressed.
            return DownFromPhone(fileOnPhone, fileOnPC, progressCallback, ref succeedListFile, ref blnCancel, false, eArgs);
        }

        /// <summary>
        /// 从手机上下载多个文件
        /// </summary>
        /// <param name="fileOnPhone"></param>
        /// <param name="fileOnPC"></param>
        /// <param name="progressCallback"></param>
        /// <param name="succeedListFile"></param>
        /// <param name="blnCancel"></param>
        /// <param name="blnCompressed"></param>
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile,
            ref bool blnCancel, bool blnCompressed, DataTransferEventArgs eArgs)
        {
            // The entry is looked up in its folder's listing; a path not listed there is taken as a file.
            string strPath = fileOnPhone.TrimEnd('/');
            AndroidFileEntry info = null;
            // The parent folder is listed, from the cache when present, so "/sdcard/a.jpg" lists
            // "/sdcard". A null fileOnPhone throws at TrimEnd.
            ExecuteResult ret = GetFiles(strPath.Substring(0, Math.Max(strPath.LastIndexOf('/'), 1)));
            // When the listing fails, or holds no entry whose Path matches exactly and
            // case-sensitively, info stays null.
            if (ret != null && ret.Value is List<AndroidFileEntry>)
                info = ((List<AndroidFileEntry>)ret.Value).Find(m => m.Path == strPath);
            // The fallback entry's Size comes from the AndroidFileEntry constructor, and DownFile
            // replaces it with the size the phone reports after the first piece.
            return DownSingleFile(null, info ?? new AndroidFileEntry(strPath, false), fileOnPC, progressCallback, ref succeedListFile, ref blnCancel, blnCompressed, eArgs);
        }

        /// <summary>
        /// 单文件级的下载
        /// </summary>
        /// <param name="client">套接字</param>
        /// <param name="info">文件信息</param>
        /// <param name="fileOnPC">电脑上的文件</param>
        /// <param name="progressCallback">进度的回调</param>
        /// <param name="succeedListFile">成功复制返回的列表</param>
        /// <param name="blnCancel">停止下载</param>
        /// <param name="blnCompressed">是否压缩</param>
        /// <param name="eArgs">下载任务</param>
        /// <returns>是否会话成功</returns>
        private bool DownSingleFile(Socket client, AndroidFileEntry info, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, bool blnCompressed, DataTransferEventArgs eArgs)
        {
            // eArgs is made once, for the top call, and passed down, so every file of a folder
            // reports through the same object under the top path.
            if (eArgs == null)
                eArgs = new DataTransferEventArgs(info.Path, fileOnPC);
            // Each call, including the one for each child entry, clears the stop flag before
            // starting.
            this.IsDownloadCancel = false;
            if (!info.IsDirectory)
                return DownFile(client, info, fileOnPC, progressCallback, ref succeedListFile, ref blnCancel, info.Size, null, false, eArgs);
            // A folder is made on the PC and each of its entries fetched into it.
            Directory.CreateDirectory(fileOnPC);
            // Folders always refresh their listing rather than reading the cache.
            ExecuteResult ret = GetFiles(info.Path, true);
            // A failed listing ends the download with false, and the PC folder already made is
            // left in place.
            if (ret == null || !ret.Result)
                return false;
            // Children are fetched depth first into same-named PC paths, and the first failure
            // stops the rest.
            foreach (AndroidFileEntry child in (List<AndroidFileEntry>)ret.Value)
            {
                if (!DownSingleFile(client, child, Path.Combine(fileOnPC, child.Name), progressCallback, ref succeedListFile, ref blnCancel, blnCompressed, eArgs))
                    return false;
            }
            return true;
        }

        /// <summary>
        /// 文件级下载
        /// </summary>
        /// <param name="client">套接字</param>
        /// <param name="fileInfoFromPhone">手机上的文件信息</param>
        /// <param name="fileOnPC">电脑上的保存路径</param>
        /// <param name="progressCallback">进度的回调</param>
        /// <param name="succeedListFile">成功复制返回的列表</param>
        /// <param name="blnCancel">停止下载</param>
        /// <param name="longFileSize">文件大小</param>
        /// <param name="args">文件参数</param>
        /// <param name="patch">是否为补丁</param>
        /// <param name="eArgs">下载任务</param>
        /// <returns>是否会话成功</returns>
        private bool DownFile(Socket client, AndroidFileEntry fileInfoFromPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, long longFileSize, AirFileArgs args, bool patch, DataTransferEventArgs eArgs)
        {
            // The PC folder is made first, and FileMode.Create below empties any file already at
            // the target.
            string strDir = Path.GetDirectoryName(fileOnPC);
            if (!string.IsNullOrEmpty(strDir))
                Directory.CreateDirectory(strDir);
            long lngOffset = 0;
            // The size from the listing only starts the loop; after each piece the phone's
            // reported size takes over.
            eArgs.FileSize = longFileSize;
            eArgs.TransSize = 0;
            eArgs.Status = TaskState.Downloading;
            using (FileStream fs = new FileStream(fileOnPC, FileMode.Create, FileAccess.Write))
            {
                do
                {
                    // Cancel from any of the three sources ends the loop in the Stopped state, and
                    // the check after the loop then deletes the partial file.
                    if (blnCancel || eArgs.Cancel || this.IsDownloadCancel)
                    {
                        eArgs.Cancel = true;
                        eArgs.Status = TaskState.Stopped;
                        break;
                    }
                    // Asks for at most TransferPieceSize bytes at the current offset, with retry
                    // allowed, unlike upload pieces.
                    JsonObject jo = GetFileJson(string.Format("/sdctl/file/download/?path={0}&offset={1}&len={2}", Uri.EscapeDataString(fileInfoFromPhone.Path), lngOffset, TransferPieceSize), null, true);
                    if (jo == null)
                    {
                        eArgs.Status = TaskState.NetworkError;
                        break;
                    }
                    // A reply without data decodes to zero bytes.
                    byte[] arrData = Convert.FromBase64String(jo.get("data") ?? string.Empty);
                    fs.Write(arrData, 0, arrData.Length);
                    lngOffset += arrData.Length;
                    // The phone's reported size replaces the expected one after every piece, so a
                    // listed size of 0 does not end the loop early. For example, an expected 0
                    // with a reported 70,000 keeps the loop going until 70,000 bytes arrive.
                    eArgs.FileSize = longFileSize = jo.getLong("size");
                    eArgs.TransSize = lngOffset;
                    progressCallback?.Invoke(this, eArgs);
                    // An empty piece ends the loop, and if fewer bytes than the reported size
                    // arrived, the check below treats that as failure.
                    if (arrData.Length == 0)
                        break;
                } while (lngOffset < longFileSize);
            }
            // Success needs every reported byte and the state still at Downloading. Cancel and
            // network errors change the state, so the partial PC file is deleted and false is
            // returned.
            if (lngOffset < longFileSize || eArgs.Status != TaskState.Downloading)
            {
                File.Delete(fileOnPC);
                return false;
            }
            // The PC path is recorded, not the phone path.
            if (succeedListFile != null)
                succeedListFile.Add(fileOnPC);
            eArgs.Success = true;
            eArgs.Status = TaskState.DownloadSucceed;
            return true;
        }
        #endregion

        #region Stop File Transfer
        /// <summary>
        /// 停止传输
        /// </summary>
        public void StopFileTransfer()
        {
            // Sets both flags. Each transfer loop checks its flag before every piece, and the next
            // upload or download call clears it again at its start.
            this.IsDownloadCancel = true;
            this.IsUploadCancel = true;
        }
        #endregion

        #region Get Thumb

        public bool DownloadThumbnail(string strPath, int intType, long lngLastModify, string strSavePath)
        {
            return true;
        }

		private string GetCameraResourcePath(string strPath, string strFileName)
        {
            return null;
        }

        public bool DownloadVideoThumbnail(string id, long lngLastModify, string strSavePath)
        {
            return true;
        }

        public event EventHandler<EventArgs> OnStopTransfer;

        /// <summary>
        /// 是否下载文件停止指令
        /// </summary>
        public bool IsDownloadCancel { get; set; }

        /// <summary>
        /// 是否上传文件停止指令
        /// </summary>
        public bool IsUploadCancel { get; set; }

        #endregion
        #region 判断目录是否为非法的目录
        private string GetCopyFileErrorMessaage(string strSource, string strTarget, AndroidFileEntry info)
        {
            return null;
        }

        private string GetCopyFileErrorMessaage(string strSource, string strTarget, AndroidFileEntry info, bool blnIsFile)
        {
            return null;
        }

        private string GetCopyFileErrorMessaage(string strSource, string strTarget, AndroidFileEntry info, bool blnIsFile, bool blnRootPathIsAllowed)
        {
            return null;
        }
        #endregion
        #endregion

        #region 相册
        #region 得到SDCard的目录
        public string GetSDPath()
        {
            

            // Returns the stored SDPath, which is null until something sets it.
            return this.SDPath;
        }
        #endregion

        #region galllery
        #region 得到Galleries
        /// <summary>
        /// 从代理得到Gallery
        /// </summary>
        /// <param name="blnRefresh">是否刷新</param>
        /// <returns>相册列表</returns>
        public List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamonByProvider(bool blnRefresh)
        {
            return null;
        }

        public AndroidPhotoLibrary GetGalleryFromPath(string strPath)
        {
            // Returns the first album with an exact, case-sensitive FullPath match, or null. Each
            // call builds a fresh list from the album cache.
            return this.PhotoGalleries.FirstOrDefault(m => m.FullPath == strPath);
        }

        public List<AndroidPhotoLibrary> PhotoGalleries
        {
            // Copies the album values into a new list on each read, so changing the list leaves
            // the cache untouched. The order is the dictionary's enumeration order.
            get { return photoLibraries.Values.ToList(); }
        }


        #endregion
        #region 文件查询

        /// <summary>
        /// 从指定相册里面得到照片列表
        /// </summary>
        /// <param name="gallery">相册</param>
        /// <param name="blnRefresh">是否刷新</param>
        /// <returns>照片列表</returns>
        public List<AndroidFileEntry> GetPhotoFromGallery(AndroidPhotoLibrary gallery, bool blnRefresh, out bool blnIsReallyRefresh)
        {
            blnIsReallyRefresh = false;
            return null;
        }
        #endregion
        #endregion
        #region get single photo
        /// <summary>
        /// 得到一张图片
        /// </summary>
        /// <returns></returns>
        public AndroidFileEntry GetPhotoFromPath(string strPath)
        {
            return null;
        }

        public AndroidFileEntry GetVideoFromPath(string strPath)
        {
            return null;
        }


        public AndroidFileEntry GetMediaFromPath(string strPath, AndroidMediaTypes mediaType)
        {
            // Only images and videos are routed; audio, Null and any other value give null.
            switch (mediaType)
            {
                case AndroidMediaTypes.Audio:
                    break;
                case AndroidMediaTypes.Image:
                    return GetPhotoFromPath(strPath);
                case AndroidMediaTypes.Video:
                    return GetVideoFromPath(strPath);
                case AndroidMediaTypes.Null:
                    break;
                default:
                    break;
            }

            return null;
        }
        #endregion
        #region fill fileinfo

        private AndroidFileEntry MakeAndroidFileInfo(AirDevice dev, JsonObject jo, string relativeParentPath)
        {
            return null;
        }

        #endregion
        #endregion

        #endregion
        #endregion

        # region 逍遥扫一扫
        /// <summary>
        /// 初始化VDS
        /// </summary>
        public virtual VDSError InitVDSWebRTC()
        {
            return VDSError.VDS_OK;
        }

        /// <summary>
        /// 设留WebRTC的配置
        /// </summary>
        public virtual VDSError SetWebRTCConfig()
        {
            // Reports the not-initialised error on every call, whether or not InitVDSWebRTC ran.
            return VDSError.VDS_WEBRTC_CPURATE_E_NOT_HAVE_INIT;
        }

        public virtual void SendVDSAuthTip()
        {
            
        }

        public virtual bool SendText(string strText)
        {
            // The text goes as a form field, so it can hold any characters, and null is sent as
            // empty.
            NameValueCollection postData = new NameValueCollection();
            postData["text"] = strText ?? string.Empty;
            // Success means the phone sent back any non-empty reply; no result field is checked.
            // With no socket the call returns false without sending.
            return this.mSocket != null && !string.IsNullOrEmpty(this.mSocket.GetDataFromPhone(this.mDevice, "/sdctl/airmirror/text/", postData));
        }

        public virtual bool SendTip(AirFileArgs args)
        {
            return true;
        }

        public virtual bool SendDownloadFile(AirFileArgs args)
        {
            return true;
        }

        public virtual bool SendVoipCommand(AirVoipStatus type)
        {
            return true;
        }

        public virtual bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status)
        {
            return true;
        }

        public virtual bool SendRemoteSupportDisConnect(int alert = 1)
        {
            return true;
        }

        /// <summary>Ends remote support; isRemote tells whether the other side asked for it.</summary>
        public virtual bool SendRemoteSupportDisConnect(int alert, bool isRemote)
        {
            // Goes through the one-argument overload, so a subclass that overrides only that
            // overload changes both.
            return SendRemoteSupportDisConnect(alert);
        }

        public virtual bool SendRemoteSupportGesture(Point startLocation, int intGesture)
        {
            return true;
        }

        public virtual ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon)
        {
            return null;
        }

        public virtual void SetRemoteControlEnable(bool blnEnabled)
        {
            // Sends 1 or 0, and the reply is ignored.
            SendMirrorCommand("/sdctl/airmirror/remote_control/?enable=" + (blnEnabled ? 1 : 0));
        }

        /// <summary>Asks the phone to show or hide its wallpaper while its screen is shared.</summary>
        public virtual bool SetWallPaper(bool blnShow)
        {
            // Returns true when any non-empty reply came back.
            return SendMirrorCommand("/sdctl/airmirror/wallpaper/?show=" + (blnShow ? 1 : 0));
        }

        /// <summary>Asks the shared screen to draw the mouse pointer (1) or not (0).</summary>
        public virtual bool DisplaySetShowMouse(int intShowMouse)
        {
            return SendMirrorCommand("/sdctl/airmirror/show_mouse/?show=" + intShowMouse);
        }

        /// <summary>Moves the screen session to the device with the given code.</summary>
        public virtual bool SwitchDevice(string strCode)
        {
            // The code is URL-escaped so that characters such as '&' cannot end the query, and
            // null is sent as empty.
            return SendMirrorCommand("/sdctl/airmirror/switch_device/?code=" + Uri.EscapeDataString(strCode ?? string.Empty));
        }

        private bool SendMirrorCommand(string strUrl)
        {
            // A plain fetch with no post data. As with SendText, any non-empty reply counts as
            // success, and a missing socket gives false.
            return this.mSocket != null && !string.IsNullOrEmpty(this.mSocket.GetDataFromPhone(this.mDevice, strUrl));
        }

        public virtual bool SendBroadcastStatus(BroadcastEnum args)
        {
            return true;
        }

        public virtual int HeartbeatIntervalSecs
        {
            get
            {
                // Two seconds unless a subclass overrides it.
                return 2;
            }
        }

        public virtual void SendHeartbeat()
        {

        }

        public bool HasHeartbeat { get; set; }

        /// <summary>
        /// 当第一次收到有效图像时触发
        /// </summary>
        public virtual void OnRecvFirstImage(object sender, EventArgs e)
        {

        }

        public static VDSError doVDSCommand(AirDevice dev, string uri)
        {
            VDSError vErr = VDSError.VDS_FAIL;
            
            return vErr;
        }
        #endregion

        #region 扬声器
        /// <summary>
        /// 敢开关本地扬声器（被旧代码调用）
        /// </summary>
        /// <param name="blnEnable"></param>
        public virtual ExecuteResult EnableSpeaker(bool blnEnable)
        {
            return null;
        }
        #endregion

        #region 输入事件
        /// <summary>
        /// 发送鼠标事件
        /// </summary>
        /// <param name="args"></param>
        public virtual ExecuteResult SendMouse(MouseEvent args)
        {
            // The event goes as its JSON text, URL-escaped into one query field, and a null args
            // throws.
            return ToResult(SendMirrorCommand("/sdctl/airmirror/mouse/?event=" + Uri.EscapeDataString(args.ToJsonObject().ToString())));
        }

        private static ExecuteResult ToResult(bool blnSent)
        {
            // Maps the sent flag to the shared Success or Fail result.
            return blnSent ? ExecuteResult.Success : ExecuteResult.Fail;
        }

        #region SendFunctionKey
        /// <summary>Sends one of the phone's own keys (its key code: home 3, back 4, recent apps 187 ...).</summary>
        public virtual void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey)
        {
            // The enum value is sent as its number, and the reply is ignored.
            SendMirrorCommand("/sdctl/airmirror/function_key/?key=" + (int)fkKey);
        }

        public virtual ExecuteResult SendFunctionKey(AirDevice dev, AccessibilityFunctionKey fkKey)
        {
            // This overload sends the enum's name, not its number, in a gesture field.
            return ToResult(SendMirrorCommand("/sdctl/airmirror/function_key/?gesture=" + fkKey));
        }
        #endregion

        #region SendKeyboard
        public virtual void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {
            // typeKeyboard goes as its enum name and KeyCode as its number. Each modifier is 1
            // when held and 0 otherwise, so Ctrl held alone gives shift=0&ctrl=1&alt=0.
            SendMirrorCommand(string.Format("/sdctl/airmirror/key/?type={0}&code={1}&shift={2}&ctrl={3}&alt={4}", typeKeyboard, (int)e.KeyCode,
                e.Shift ? 1 : 0, e.Control ? 1 : 0, e.Alt ? 1 : 0));
        }
        #endregion

        #region SendUp
        /// <summary>Volume up (key code 24).</summary>
        public virtual void SendUp()
        {
            // Goes through SendFunctionKey, so the reply is ignored and nothing is returned.
            SendFunctionKey(this.mDevice, (WebRTCMouseFunctionKey)24);
        }
        #endregion

        #region SendDown
        public virtual void SendDown()
        {
            // Uses the named volume-down value through the same function-key request as SendUp.
            SendFunctionKey(this.mDevice, WebRTCMouseFunctionKey.VoiceVolumnDown);
        }
        #endregion
        #endregion

        /// <summary>
        /// 切换输入法软键盘的状态
        /// </summary>
        /// <param name="blnEnable"></param>
        public virtual ExecuteResult SwitchIME(bool blnEnable)
        {
            // Sends 1 or 0 and returns Success whenever any non-empty reply came back.
            return ToResult(SendMirrorCommand("/sdctl/airmirror/ime/?enable=" + (blnEnable ? 1 : 0)));
        }

        #region 停止WebRTC信息的传输
        /// <summary>
        /// 停止WebRTC信息的传输
        /// </summary>
        public virtual bool StopWebRTC()
        {
            
            return true;
        }
        #endregion

        #region 清理Mobile缓冲
        /// <summary>
        /// 清理Mobile缓冲
        /// </summary>
        public virtual void ClearMobile7bb()
        {
            

        }
        #endregion

        #region 敢开关本地麦克风
        /// <summary>
        /// 敢开关本地麦克风
        /// </summary>
        /// <param name="blnEnable"></param>
        public virtual ExecuteResult EnableMicrophone(bool blnEnable)
        {
            return null;
        }
        #endregion

        #region UnitTest
        /// <summary>
        /// TestCaseSource names the static UTSInfos property below, which supplies the argument
        /// rows.
        /// </summary>
        [TestFixture]
        private class UTSParseTests
        {
            [NUnit.Framework.Test]
            [TestCaseSource("UTSInfos")]
            public void TestParseUTS(string uuid, long isPhotoLibraryAvaliable, long isVideoLibraryAvaliable, string theUuid)
            {
                
            }

            private static object[] UTSInfos
            {
                get
                {
                    return null;
                }
            }

            private static object[] ParseUTSInfo(System.Xml.XmlElement xElement)
            {
                object[] x = null;
                return x;
            }
        }
        #endregion

        #region UnitTest
        [TestFixture]
        private class FileInfoTests
        {
            #region QueryFilesInfo
            /// <summary>
            /// Each row from QueryFilesInfo must hold the seven arguments in this order.
            /// </summary>
            [NUnit.Framework.Test]
            [TestCaseSource("QueryFilesInfo")]
            public void TestQueryFileInfo(string path, AirFilePermission permission, long size, string filename, int ch_size, long modification_time, AndroidFileTypes filesTypeMock)
            {
                //Given
                string infoPath = path + "/" + filename;
                AndroidFileEntry fileInfo = null;
                
                // Assertion
                if (fileInfo != null)
                    Assert.False(true, "Should Be Null.");
            }

            private static object[] QueryFilesInfo
            {
                get
                {
                    object[] x = null;
                    return x;
                }
            }

            private static object[] ParseQueryFileInfo(System.Xml.XmlElement xElement)
            {
                object[] x = null;
                return x;
            }
            #endregion
            #region UploadStateInfo
            /// <summary>
            /// Rows from UploadStateInfo supply the path, the owner ID and the expected success, in
            /// that order.
            /// </summary>
            [NUnit.Framework.Test]
            [TestCaseSource("UploadStateInfo")]
            public void TestUploadState(string strPath, long memberOwnerID, bool isSuccess)
            {
                //Given
                string path = strPath;

                ExecuteResult getDirInfo = null;
                AirDirUploadState uploadState = default(AirDirUploadState);
                
                //Assertion
                Assert.AreEqual(getDirInfo != null ? getDirInfo.Value : null, uploadState);
            }

            private static object[] UploadStateInfo
            {
                get
                {
                    object[] x = null;
                    return x;
                }
            }

            private static object[] ParseUploadStateInfo(System.Xml.XmlElement xElement)
            {
                object[] x = null;
                return x;
            }
            #endregion


            #region 属性和方法

            public FileInfoTests()
            {

            }
            #endregion
        }
        #endregion
    }
}
