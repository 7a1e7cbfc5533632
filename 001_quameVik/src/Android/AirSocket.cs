using System.IO;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Management;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Threading;
using System.Timers;
using WebSocket4Net;
using System.Security.Cryptography.X509Certificates;
using QRCoder;
using quameVik;
using quameVik.Android;
using quameVik.CoreFoundation;
using quameVik.Device;
using SuperSocket.ClientEngine;
using quameVik.Shared;
using System.Collections.Specialized;
using System.Linq;
using System.Text;
using System.Web;

namespace quameVik.Android
{
    public partial class AirSocket
    {
        private static byte mStaticByte1;

        private static byte mStaticByte2;

        private static byte mStaticByte3;

        public static int WAN_CONN_TIMEOUT_SECONDS;

        private static int mWanTimeoutSeconds;

        public static int WAN_INTERFACE_TIMEOUT_SECNODS;

        public static int LAN_CONN_TIMEOUT_SECONDS;

        public static int LAN_PING_TIMEOUT_SECONDS;

        private string mAccount;

        private string mPassword;

        private string mNickName;

        private string mCaptchaCode;

        public string mCaptchaID;

        private bool mIsLogin;

        private string mLoginToken;

        public string mSessionToken;

        private AirUser mUser;

        private Thread mConnectThread;

        private Thread mReceiveThread;

        private long mLastMid;

        private string mPushUrl;

        private WebSocket mPushSocket;

        private AirTcpClient mTcpClient;

        private AirPushConfig mPushConfig;

        private bool mIsConnected;

        private bool mIsConnecting;

        private int mRetryCount;

        private Dictionary<string, object> mPendingRequests;

        private Dictionary<string, Image> mImageCache;

        private Dictionary<string, Thread> mDownloadThreads;

        private Dictionary<string, WebSocket> mDeviceSockets;

        private EventHandler<AirEventArgs> mCallBack;

        private EventHandler<AirFileArgs> mFileMsg;

        private EventHandler<AirImageArgs> mImageDownloadCallBack;

        private EventHandler<AirDeviceIconArgs> mDeviceIconDownloadCallBack;

        private TaskChangedHandler mCloudFileArrive;

        private EventHandler<AirLogoutEventsArgs> mAskCanLogout;

        private Dictionary<string, ManualResetEvent> mWaitEvents;

        private Dictionary<string, string> mRequestResults;

        public SoldeLiaLoginType LoginTpType;

        private DateTime mLastHeartBeatTime;

        private double mServerTimeOffset;

        private double mLocalTimeOffset;

        private Stopwatch mStopwatch;

        private DateTime mStartTime;

        private static long mMaxMsgMid;

        private HeartBeatMgr mHeartBeatMgr;

        private DevicePushPingMgr mDevicePushPingMgr;

        private System.Timers.Timer mTimer;

        private List<string> mHandledMids;

        private string mDeviceID;

        private static AirSocket mInstance;

        private static object mInstanceLock;

        /// <summary>
        /// The send, socket, thread, device and instance locks are separate objects. Holding one of
        /// them does not serialise work guarded by another.
        /// </summary>
        private object mSendLock;

        private bool mUseTCP;

        public Dictionary<string, string> mRecvFiles;

        private static object mMidLock;

        private static int mMsgCounter;

        private static int mRequestCounter;

        private static long mLastMsgTime;

        private object mThreadLock;

        private Dictionary<string, Thread> mUploadThreads;

        private static int mConnectCounter;

        private object mSocketLock;

        private WebSocket mLanSocket;

        private AirDevice mCurrentDevice;

        public string ShareCode;

        private System.Timers.Timer mReconnectTimer;

        private bool mIsReconnecting;

        private Dictionary<string, string> mDeviceNames;

        private Dictionary<string, string> mDeviceTokens;

        private Dictionary<string, AirDevice> mOnlineDevices;

        public Dictionary<string, AirDevice> AllDevices;

        /// <summary>
        /// The LAN device map is concurrent, unlike the other device dictionaries. The others need
        /// external locking when they are touched from several threads.
        /// </summary>
        private ConcurrentDictionary<string, AirDevice> mLanDevices;

        private Dictionary<string, string> mDeviceAddresses;

        private string mLastError;

        private long mLastRefreshTime;

        private Dictionary<string, Thread> mPingThreads;

        private List<string> mIconRequestKeys;

        private Dictionary<string, Image> mDeviceIcons;

        private Queue<NotifyIconRequest> mNotifyIconRequests;

        private Thread mNotifyIconThread;

        private AirPushConnectState mPushConnectState;

        private ManualResetEvent mConnectEvent;

        private System.Timers.Timer mConnectTimeoutTimer;

        private AirErrorCode mLastErrorCode;

        private bool mIsLogouting;

        private bool mIsClosing;

        private int mReconnectCount;

        public bool IsConnectFromLogin;

        public bool NeedGetNewVersionInfo;

        public bool IsChannelTest;

        private object mDeviceLock;

        private readonly string mClientID;

        private Dictionary<string, Dictionary<string, string>> mDeviceExtras;

        /// <summary>
        /// The show and hide keyboard message codes must stay distinct, so a receiver can tell the
        /// two apart by value alone.
        /// </summary>
        public const int MSG_STC_SHOW_IME_BOARD = 1;

        public const int MSG_STC_HIDE_IME_BOARD = 2;

        /// <summary>
        /// This value is negative, unlike the other timeout fields, which count whole seconds. Code
        /// that passes it on as a wait length must not treat it as an ordinary count of seconds.
        /// </summary>
        public const int VERY_SHORT_TIMEOUT_SECONDS = -1;

        public static string URL_START_WEB_AIRMIRROR = "/sdctl/airmirror/start/";

        public static string URL_STOP_WEB_AIRMIRROR = "/sdctl/airmirror/stop/";

        public static string URL_STOP_WEBRTC;

        public static string URL_PAUSE_WEB_AIRMIRROR = "/sdctl/airmirror/pause/";

        public static string URL_RESUME_WEB_AIRMIRROR = "/sdctl/airmirror/resume/";

        public static string URL_GET_SERIAL_NUMBER;

        /// <summary>
        /// The path keeps its leading and trailing slashes. Joining it to a base address must
        /// therefore not add another separator.
        /// </summary>
        public const string URL_TURN_OFF_BRIGHTNESS = "/sdctl/airmirror/turn_off_brightness/";

        public bool PhoneIntefaceTimeout = false;

        private EventHandler<AirScreenshotArgs> mScreenshotCallBack;

        private EventHandler<AirScreenshotArgs> mScreenshotFinished;

        private EventHandler<AirMirrorScreenshotArgs> mMirrorScreenshotCallBack;

        private EventHandler mMirrorStopped;

        private string mMirrorUrl;

        private string mMirrorToken;

        private string mMirrorDeviceID;

        private string mMirrorSessionID;

        private string mMirrorAddress;

        private Dictionary<WebSocket, AirDevice> mSocketDevices;

        private bool mIsMirroring;

        private bool mIsMirrorPaused;

        private bool mIsMirrorStopping;

        private ManualResetEvent mMirrorEvent;

        private AirDeviceStatus mDeviceStatus;

        public string VDSURL;

        private EventHandler<CallRet> mUploadFinished;

        private EventHandler<CallRet> mUploadFailed;

        private Settings mUploadSettings;

        private Dictionary<string, ResumablePutExtra> mResumablePutExtras;


        private byte[] mKeyBytes1;

        private byte[] mKeyBytes2;

        private byte[] mKeyBytes3;

        private byte[] mKeyBytes4;

        private string mKeyString1;

        private byte[] mKeyBytes5;

        private string mKeyString2;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public S3MultplePartInitInfo GetS3MultplePartInitInfo(string strInfo)
        {
            // Null is returned for any input, so callers must handle a null result before reading
            // part data from it.
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool UploadS3Part(string strUrl, string strAuth, byte[] arrBytes, AirFileArgs args)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string MultplePartUpload(string url, NameValueCollection formData, byte[] arrBytes, AirFileArgs args, string strDate)
        {
            // Null is returned for every request. Callers must treat null as "no response body"
            // rather than as an empty string.
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetS3PartAuth(string strKey, string strSHA256, int intPartNumber, string strUploadID, AirFileArgs args)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool CompleteS3Upload(AirFileArgs args, string strUploadID)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ThreadAbortS3Transfer(string strKey, string strUploadID)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool AbortS3Transfer(object objPara)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool AbortS3Transfer(string strKey, string strUploadID)
        {
            return true;
        }

        public static byte[] H5Key
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
        }

        public static byte[] GET_USER_INFO_KEY
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
        }

        public static byte[] c87f10646ea99f1ea0a6815855d
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
        }

        public static byte[] A93BFC9139D4C43831C01F3F67C39D2
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return null;
            }
        }

        public event EventHandler<AirEventArgs> CallBack
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
                mCallBack += value;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
                mCallBack -= value;
            }
        }

        public event EventHandler<AirFileArgs> FileMsg
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
                mFileMsg += value;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
                mFileMsg -= value;
            }
        }

        public event EventHandler<AirImageArgs> ImageDownloadCallBack
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }

        public event EventHandler<AirDeviceIconArgs> DeviceIconDownloadCallBack
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }

        public event TaskChangedHandler CloudFileArrive
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }

        /// <summary>
        /// 询问可否Logout。
        /// </summary>
        public event EventHandler<AirLogoutEventsArgs> AskCanLogout
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
                mAskCanLogout += value;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
                mAskCanLogout -= value;
            }
        }

        public bool IsFileMsgInit
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
        }

        public bool UseTCP
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        public AirUser User
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mUser;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mUser = value;
            }
        }

        /// <summary>The file of the signed-in user's avatar on this PC; null when no user or avatar is known.</summary>
        public string GetCurrentUserAvatar()
        {
            AirUser user = mUser;
            return user == null || user.AvatarInfo == null ? null : user.AvatarInfo.LocalImgPath;
        }

        public string DeviceID
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mDeviceID;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mDeviceID = value;
            }
        }

        public static long MaxMsgMid
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // Zero is returned as the largest message id. Any comparison of a received id
                // against it must accept ids greater than zero.
                return 0L;
            }
        }

        /// <summary>
        /// 构造函数。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private AirSocket()
        {
            mDeviceLock = new object();
            mSocketLock = new object();
            mTimer = new System.Timers.Timer(PUSH_HEARTBEAT_SECONDS * 1000);
            mTimer.Elapsed += OnTimerElapsed;
            mReconnectTimer = new System.Timers.Timer(PUSH_RECONNECT_SECONDS * 1000) { AutoReset = false };
            mReconnectTimer.Elapsed += (sender, e) => ThreadReconnect(null);
        }


        /// <summary>Seconds between two heartbeats of the push channel, and before it is opened again.</summary>
        public static int PUSH_HEARTBEAT_SECONDS = 30;

        public static int PUSH_RECONNECT_SECONDS = 5;

        // The heartbeat of the push channel: it is kept, or opened again.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnTimerElapsed(object sender, EventArgs e)
        {
            PostHeartBeat(PUSH_HEARTBEAT_SECONDS);
            CheckConnectState();
        }

        /// <summary>
        /// Opens the push channel of the signed-in user: the address comes from the push balancer
        /// (AirSetting.GetUrlPush), the account, its token and this PC go with it. When no address
        /// is had, it is tried again later.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ThreadReconnect(object state)
        {
            AirUser user = mUser;
            lock (mSocketLock)
            {
                if (user == null || mIsLogouting || mIsConnecting || mIsConnected)
                    return;
                mIsConnecting = true;
            }
            string strRet;
            string strUrl = AirSetting.GetUrlPush(user.ID, out strRet, new AirServerRequestErrorArgs(), mReconnectCount++);
            if (string.IsNullOrEmpty(strUrl))
            {
                mIsConnecting = false;
                mReconnectTimer.Start();
                return;
            }
            mPushUrl = strUrl + (strUrl.Contains("?") ? "&" : "?") + "account_id=" + HttpUtility.UrlEncode(user.ID) + "&utoken=" + HttpUtility.UrlEncode(user.JwtToken ?? string.Empty) + "&deviceid=" + HttpUtility.UrlEncode(mDeviceID ?? string.Empty);
            WebSocket socket = new WebSocket(mPushUrl);
            socket.Opened += OnWebSocketOpened;
            socket.Closed += OnWebSocketClosed;
            socket.Error += OnWebSocketError;
            socket.MessageReceived += OnMessageReceived;
            mPushSocket = socket;
            socket.Open();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnNetworkAvailabilityChanged(object sender, NetworkAvailabilityEventArgs e)
        {
        }

        /// <summary>
        /// 获取唯一实例。
        /// </summary>
        public static AirSocket Instance
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (mInstance == null)
                    Interlocked.CompareExchange(ref mInstance, new AirSocket(), null);
                return mInstance;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnFileMsg(AirFileArgs args)
        {
            EventHandler<AirFileArgs> handler = mFileMsg;
            if (handler != null)
                handler(this, args);
        }

        /// <summary>Adds the file, or every file under the folder, to listFiles; their size in all.</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private long GetFileList(string strPath, ref List<string> listFiles)
        {
            if (File.Exists(strPath))
            {
                listFiles.Add(strPath);
                return new FileInfo(strPath).Length;
            }
            long lngSize = 0L;
            if (Directory.Exists(strPath))
                foreach (string strChild in Directory.GetFileSystemEntries(strPath))
                    lngSize += GetFileList(strChild, ref listFiles);
            return lngSize;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void GetBitDataAddress(AirDevice dev)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ThreadGetBitDataAddress(object state)
        {
        }

        /// <summary>
        /// A message of the push channel (JSON), by its "type": the account's device list, a
        /// device's state, a change of the list (asked for again), a system notice, or the end of
        /// this session because the account signed in elsewhere (with its error code).
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void RecvRemote(string strMsg)
        {
            JsonObject dictData = JsonParser.ParseString(strMsg);
            if (dictData == null)
                return;
            AirUser user = mUser;
            AirDevice dev;
            switch (dictData.getString("type"))
            {
                case "device_list":
                    RecvDeviceList(dictData);
                    break;
                case "device_state":
                    if (user != null && user.Devices.TryGetValue(dictData.getString(KEY_DEVICE_ID) ?? string.Empty, out dev))
                        UpdateDevice(dev, dictData, true);
                    break;
                case "device_changed":
                    ThreadPool.QueueUserWorkItem(ThreadRefreshDevices);
                    break;
                case "notice":
                    AirServerNotify notice = new AirServerNotify(dictData);
                    RaiseCallBack(AirMsgType.None, notice);
                    break;
                case "knockout":
                    OnLoginError(user == null ? null : user.Account, (AirErrorCode)dictData.getInt("code"), dictData.getString("msg"), dictData.ToString());
                    break;
            }
        }

        /// <summary>Asks the listeners of AskCanLogout; the answer says whether signing out may go on, and why not.</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AirLogoutEventsArgs CanLogout()
        {
            AirLogoutEventsArgs args = new AirLogoutEventsArgs();
            mAskCanLogout?.Invoke(this, args);
            return args;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OnCallBack(AirMsgType t)
        {
            RaiseCallBack(t, null);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RaiseCallBack(AirMsgType type, object msg)
        {
            RaiseCallBack(type, msg, null, null);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OnCallBack(AirMsgType t, object msg, AirDevice dev)
        {
            RaiseCallBack(t, msg, dev, null);
        }

        // strKey, when given, is the error text of the event.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RaiseCallBack(AirMsgType type, object msg, AirDevice dev, string strKey)
        {
            EventHandler<AirEventArgs> handler = mCallBack;
            if (handler != null)
                handler(this, new AirEventArgs(type, msg, dev) { Error = strKey });
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void FillMsgBase(AirMsgBase msgBase, IAirMsg msg)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        // A command or state of the phone: raised as CallBack, with the AirMsgType of its name
        // (else AIR_MSG_TYPE_REQUEST) and the message as Msg.
        private void RecvCommand(JsonObject dictData, string strType, AirDevice dev, AirMsgBase msgBase, string strEncryType)
        {
            AirMsgType t;
            if (!Enum.TryParse(strType, true, out t))
                t = AirMsgType.AIR_MSG_TYPE_REQUEST;
            RaiseCallBack(t, msgBase, dev, strType);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        // A notification posted on the phone (id, sku, name, icon, size, nodisturb, sound).
        private void RecvNotify(JsonObject dictData)
        {
            Action<AirNotify> handler = onNotifyHandler;
            if (handler != null)
                handler(new AirNotify
                {
                    ID = dictData.getString("id"),
                    Sku = dictData.getString("sku"),
                    Name = dictData.getString("name"),
                    IconPath = dictData.getString("icon"),
                    Size = dictData.getString("size"),
                    NoDisturb = dictData.getBool("nodisturb"),
                    Sound = dictData.getString("sound")
                });
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecvDeviceMsg(JsonObject dictData, string strType, AirDevice dev)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        // What the phone sent, by its "type": a notification, its removal, a message, a file
        // message; anything else is a command.
        public void RecvComm(AirDevice dev, JsonObject dictData, AirMsgBase msgBase, string strEncryType)
        {
            string strType = dictData.getString("type") ?? dictData.getString("$type") ?? string.Empty;
            if (msgBase == null)
                msgBase = new AirMsgBase(dev) { PType = strType, Content = dictData.ToString(), Date = DateTime.Now };
            switch (strType)
            {
                case "notify":
                    RecvNotify(dictData);
                    break;
                case "remove_notify":
                    RaiseRemoveNotify(new AirEventArgs(AirMsgType.None, dictData.getString("id"), dev));
                    break;
                case "sms":
                    RecvSmsMsg(dictData, strType, dev, msgBase);
                    break;
                case "file":
                    // A file the phone offers is fetched away from the thread that reads its WebSocket.
                    ThreadPool.QueueUserWorkItem(o => RecvFileMsg(dictData, strType, dev, msgBase));
                    break;
                default:
                    RecvCommand(dictData, strType, dev, msgBase, strEncryType);
                    break;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecvFileMsg(JsonObject dictData, string strType, AirDevice dev, AirMsgBase msgBase)
        {
            // The phone offers one of its files: it is fetched into the receive folder, reported
            // through FileMsg as it arrives, and kept under a new name where one is taken.
            string strOnPhone = dictData.get("path");
            if (dev == null || string.IsNullOrEmpty(strOnPhone))
                return;
            string strName = dictData.get("name") ?? strOnPhone.Substring(strOnPhone.LastIndexOf('/') + 1);
            string strFolder = AirSetting.ReceiveFileFolder;
            string strFile = Path.Combine(strFolder, strName);
            for (int i = 1; File.Exists(strFile); i++)
                strFile = Path.Combine(strFolder, string.Format("{0} ({1}){2}", Path.GetFileNameWithoutExtension(strName), i, Path.GetExtension(strName)));
            AirFileArgs args = new AirFileArgs(strFile) { Device = dev, MsgType = AirFileMsg.Transfer, IsSend = false, TotalSize = dictData.getLong("size"), StartTime = DateTime.Now };
            List<string> listDone = new List<string>();
            bool blnCancel = false;
            AirMobileData data = dev.MobileData ?? new AirMobileData(dev);
            bool blnOK = data.DownFromPhone(new AndroidFileEntry(strOnPhone, false) { Size = args.TotalSize }, strFile, (s, e) =>
            {
                args.TotalSize = e.FileSize;
                args.RecieveSize = e.TransSize;
                args.Status = e.Status;
                OnFileMsg(args);
            }, ref blnCancel, null);
            args.IsFinal = true;
            args.Status = blnOK ? TaskState.DownloadSucceed : TaskState.NetworkError;
            args.ErrMsg = blnOK ? null : strOnPhone;
            OnFileMsg(args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecvDeviceInfo(JsonObject dictData, AirDevice dev, AirMsgBase msgBase)
        {
        }

        /// <summary>
        /// The account's device list (the "devices" of dictData, each as UpdateDevice reads it)
        /// becomes the user's: known devices are updated, new ones added, the account's devices
        /// that are no longer listed removed. Listeners of the user's OnDeviceChange hear of each.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecvDeviceList(JsonObject dictData)
        {
            AirUser user = mUser;
            JsonArray list = dictData == null ? null : dictData.Get(AirUser.AirModelKey.DEVICES) as JsonArray;
            if (user == null || list == null)
                return;
            List<AirDevice> added = new List<AirDevice>();
            List<AirDevice> removed = new List<AirDevice>();
            lock (mDeviceLock)
            {
                // A new dictionary, so that code going through the old one is not disturbed.
                Dictionary<string, AirDevice> devices = new Dictionary<string, AirDevice>(user.Devices);
                HashSet<string> listed = new HashSet<string>();
                foreach (JsonContainer item in list)
                {
                    JsonObject dict = item as JsonObject;
                    string strID = dict == null ? null : dict.getString(KEY_DEVICE_ID);
                    if (string.IsNullOrEmpty(strID))
                        continue;
                    listed.Add(strID);
                    AirDevice dev;
                    if (devices.TryGetValue(strID, out dev))
                    {
                        UpdateDevice(dev, dict, true);
                        continue;
                    }
                    dev = new AirDevice();
                    UpdateDevice(dev, dict, false);
                    devices[strID] = dev;
                    added.Add(dev);
                }
                foreach (KeyValuePair<string, AirDevice> pair in devices.Where(p => p.Value.IsGlobalDevice() && p.Key == p.Value.DeviceID && !listed.Contains(p.Key)).ToList())
                {
                    devices.Remove(pair.Key);
                    removed.Add(pair.Value);
                }
                user.Devices = devices;
                user.HasDevice = devices.Count > 0;
                AllDevices = devices;
            }
            foreach (AirDevice dev in added.Concat(removed))
                user.RaiseDeviceChange(dev);
        }

        /// <summary>The members of a device record of the account server.</summary>
        private const string KEY_DEVICE_ID = "device_id";

        /// <summary>
        /// Fills dev from a device record of the account server: id, name, model, maker, versions,
        /// its address and port on the LAN and its state. With blnNotify, a change of its state is
        /// told to the listeners of the user's OnDeviceChange.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void UpdateDevice(AirDevice dev, JsonObject dictData, bool blnNotify)
        {
            if (dev == null || dictData == null)
                return;
            dev.DeviceID = dictData.getString(KEY_DEVICE_ID) ?? dev.DeviceID;
            dev.device_name = dictData.getString("device_name") ?? dev.device_name;
            dev.model = dictData.getString("model") ?? dev.model;
            dev.manu = dictData.getString("manu") ?? dev.manu;
            dev.os_version = dictData.getString("os_version") ?? dev.os_version;
            dev.app_version = dictData.getString("app_version") ?? dev.app_version;
            dev.account_id = dictData.getString("account_id") ?? dev.account_id;
            if (dictData.ContainsKey("ip"))
                dev.UpdateMonitorAddress(dictData.getString("ip"), dictData.getInt("port"));
            bool blnOnline, blnChanged;
            string strState;
            ParseDeviceState(dictData, dev, out blnOnline, out blnChanged, out strState);
            if (!blnChanged)
                return;
            dev.DeviceStatus = blnOnline ? AirDeviceStatus.STATUS_ONLINE : AirDeviceStatus.OFFLINE;
            AirUser user = mUser;
            if (blnNotify && user != null)
                user.RaiseDeviceChange(dev);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RecvSmsMsg(JsonObject dictData, string strType, AirDevice dev, AirMsgBase msgBase)
        {
            AirSMS sms = AirSMS.Convert(dictData);
            if (sms == null)
                return;
            sms.Device = dev;
            sms.PType = strType;
            // A message the phone received: raised as CallBack with the message (AirEventArgs.Msg).
            OnCallBack(AirMsgType.None, sms, dev);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ParseDeviceState(JsonObject dictData, AirDevice dev, out bool blnOnline, out bool blnChanged, out string strState)
        {
            // The state the server knows ("online" or "offline"; null when the record names none).
            // It is a change when it differs from what this PC knows of the device.
            strState = dictData.getString("status");
            blnOnline = strState == "online";
            blnChanged = strState != null && (blnOnline ? !dev.IsDeviceOnline() : dev.DeviceStatus != AirDeviceStatus.OFFLINE);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool CheckDeviceToken(AirDevice dev, string strToken, string strKey)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ThreadRefreshDevices(object state)
        {
            RefreshDevices(state);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetPCInfo()
        {
            return null;
        }

        /// <summary>
        /// 通知服务器刷新设备列表，服务器再通过PUSH推送。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool RefreshDevices(object objParas)
        {
            return RefreshDevices(objParas is bool && (bool)objParas);
        }

        /// <summary>
        /// 通知服务器刷新设备列表，服务器再通过PUSH推送。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool RefreshDevices()
        {
            return RefreshDevices(false);
        }

        /// <summary>
        /// 通知服务器刷新设备列表，服务器再通过PUSH推送。
        /// </summary>
        /// <remarks>
        /// The server's answer carries the list as well; it is read at once. With
        /// blnCanLinkDevice the devices the server knows online are linked, each on a pool thread.
        /// False when no one is signed in or the server refused.
        /// </remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool RefreshDevices(bool blnCanLinkDevice)
        {
            AirUser user = mUser;
            if (user == null)
                return false;
            JsonObject reply = PostAccount(AirSetting.UrlUpdateDevice, "deviceid", mDeviceID);
            if (reply == null)
                return false;
            RecvDeviceList(reply);
            if (blnCanLinkDevice)
            {
                foreach (AirDevice dev in mUser.Devices.Values.Where(d => d.DeviceStatus == AirDeviceStatus.STATUS_ONLINE).ToList())
                    ThreadPool.QueueUserWorkItem(o => LinkDeviceEx(dev, AirLinkDeviceType.Startup));
            }
            return true;
        }

        /// <summary>
        /// Posts the user's account and token and the form of name/value pairs to an address of
        /// the account server; its answer, or null when it could not be reached or answered with
        /// an error (kept in mLastError).
        /// </summary>
        private JsonObject PostAccount(string strUrl, params string[] arrNameValues)
        {
            for (int intTry = 0; ; intTry++)
            {
                AirUser user = mUser;
                StringBuilder sb = new StringBuilder("account_id=" + HttpUtility.UrlEncode(user == null ? string.Empty : user.ID) + "&utoken=" + HttpUtility.UrlEncode(user == null ? string.Empty : user.JwtToken ?? string.Empty));
                // The account and the token of now are sent in place of any the caller names.
                for (int i = 0; i + 1 < arrNameValues.Length; i += 2)
                    if (arrNameValues[i] != "account_id" && arrNameValues[i] != "utoken")
                        sb.Append('&').Append(arrNameValues[i]).Append('=').Append(HttpUtility.UrlEncode(arrNameValues[i + 1] ?? string.Empty));
                string strRet;
                AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
                Dictionary<string, string> cookies = new Dictionary<string, string>();
                JsonObject reply = AirHelper.GetData(strUrl, ref cookies, Encoding.UTF8.GetBytes(sb.ToString()), out strRet, err);
                if (!err.IsError)
                    return reply;
                mLastError = reply.getString("msg") ?? err.ErrCode.ToString();
                // A stale token (40002) is refreshed, and the request asked once more.
                if (intTry > 0 || reply.getInt("code") != 40002 || !RefreshJwtToken())
                    return null;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RemoveDevice(string strDeviceID)
        {
            AirUser user = mUser;
            AirDevice dev;
            if (user == null || strDeviceID == null)
                return;
            lock (mDeviceLock)
            {
                Dictionary<string, AirDevice> devices = new Dictionary<string, AirDevice>(user.Devices);
                if (!devices.TryGetValue(strDeviceID, out dev))
                    return;
                devices.Remove(strDeviceID);
                user.Devices = devices;
                user.HasDevice = devices.Count > 0;
                AllDevices = devices;
            }
            user.RaiseDeviceChange(dev);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PushUnbindToDevice()
        {
            return true;
        }

        /// <summary>
        /// 发送文件消息到指定设备。
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="arrPath"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendFiles(AirDevice dev, string[] arrPath, AirFileArgs arg)
        {
            // Each path (a file or a folder) goes into arg.TargetPhonePath (the phone's download
            // folder when unset), under arg.Name when one file is sent, else under its own name.
            bool blnOK = true;
            foreach (string strPath in arrPath)
            {
                List<string> listFiles = new List<string>();
                AirFileArgs args = arg ?? new AirFileArgs();
                args.Device = dev;
                args.MsgType = AirFileMsg.Transfer;
                args.IsSend = true;
                args.IsDirectory = Directory.Exists(strPath);
                args.FilePath = strPath;
                args.TotalSize = GetFileList(strPath, ref listFiles);
                args.RecieveSize = 0;
                args.StartTime = DateTime.Now;
                args.IsFinal = false;
                if (arg == null || arrPath.Length > 1 || string.IsNullOrEmpty(args.Name))
                    args.Name = Path.GetFileName(strPath.TrimEnd('\\', '/'));
                AirSocketResult ret = UploadFileBySocket(dev, strPath, args, null);
                args.IsFinal = true;
                args.Status = ret.Result ? TaskState.DownloadSucceed : args.Cancel ? TaskState.Stopped : TaskState.NetworkError;
                OnFileMsg(args);
                blnOK &= ret.Result;
                if (args.Cancel)
                    break;
            }
            return blnOK;
        }

        /// <summary>The phone's message requests: threads, one thread's messages, send, delete, mark read, search.</summary>
        public const string URL_SMS_THREADS = "/sdctl/sms/threads/";
        public const string URL_SMS_MESSAGES = "/sdctl/sms/messages/";
        public const string URL_SMS_SEND = "/sdctl/sms/send/";
        public const string URL_SMS_DELETE = "/sdctl/sms/delete/";
        public const string URL_SMS_READ = "/sdctl/sms/read/";
        public const string URL_SMS_SEARCH = "/sdctl/sms/search/";
        /// <summary>The phone's contacts and call log; the phone calls a number (form field "number").</summary>
        public const string URL_CONTACTS = "/sdctl/contact/list/";
        public const string URL_CALL_LOG = "/sdctl/calllog/list/";
        public const string URL_CALL_DIAL = "/sdctl/call/dial/";

        /// <summary>The message the phone sent for the last SendSms (null when it failed).</summary>
        public AirSMS LastSentSms { get; private set; }

        /// <summary>The phone's folder that files sent to it land in.</summary>
        public const string PhoneDownloadFolder = "/sdcard/Download";

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendSms(AirDevice dev, string phoneNumber, string strContent, string groupID)
        {
            SendSms(dev, phoneNumber, strContent, groupID, null);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendSms(AirDevice dev, string phoneNumber, string strContent, string groupID, string lngPidSrc)
        {
            SendSms(dev, phoneNumber, strContent, groupID, lngPidSrc, AirSMS.CreatePid());
        }

        /// <summary>
        /// Sends strContent to phoneNumber (in the thread groupID, empty for a new one) through
        /// the phone; the phone's answer, the message as stored, is in LastSentSms.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendSms(AirDevice dev, string phoneNumber, string strContent, string groupID, string lngPidSrc, string strPid)
        {
            System.Collections.Specialized.NameValueCollection post = new System.Collections.Specialized.NameValueCollection();
            post["address"] = phoneNumber;
            post["body"] = strContent;
            post["threadId"] = groupID ?? "";
            post["pid"] = strPid;
            string strReply = GetDataFromPhone(dev, URL_SMS_SEND, post);
            AirSMS sms = string.IsNullOrEmpty(strReply) ? null : AirSMS.Convert(JsonParser.ParseString(strReply));
            if (sms != null)
            {
                sms.Device = dev;
                sms.PIDSrc = lngPidSrc;
            }
            LastSentSms = sms;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendText(AirDevice dev, AirFileArgs args)
        {
            args.Device = dev;
            args.MsgType = AirFileMsg.Text;
            args.IsSend = true;
            SendTextBySocket(args);
            return args.Status == TaskState.DownloadSucceed;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void DeleteSms(AirDevice dev, AirSMS sms)
        {
            System.Collections.Specialized.NameValueCollection post = new System.Collections.Specialized.NameValueCollection();
            post["id"] = sms.MessageROWID;
            post["threadId"] = sms.GroupID;
            GetDataFromPhone(dev, URL_SMS_DELETE, post);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SendPing(AirDevice dev)
        {
        }

        /// <summary>
        /// 向服务器发送PC的信息
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void PushPCInfo()
        {
        }

        /// <summary>
        /// 向服务器不在线的好友推送消息。
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="dictCmd"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PushToFriend(AirDevice dev, JsonObject dictCmd)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PushToFriend(string strAcountID, JsonObject dictCmd, string strType)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PushToFriend(AirDevice dev, JsonObject dictCmd, string strPtype, int intExpireInSeconds)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PushToFriend(AirDevice dev, JsonObject dictCmd, string strPtype, int intExpireInSeconds, bool blnEnableApns, string strApnsMsg)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool PushMsg(AirDevice dev, int intExpire, JsonObject dictCmd, JsonObject dictExtra, bool blnEnableApns, bool blnAsync, string strApnsMsg)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ThreadPushMsg(object state)
        {
        }

        /// <summary>
        /// 请求设备详细信息。
        /// </summary>
        /// <param name="dev"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendDevInfoRequest(AirDevice dev)
        {
            return true;
        }

        /// <summary>
        /// 请求设备详细信息。
        /// </summary>
        /// <param name="dev"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendDevInfoRequest(AirDevice dev, int intExpire)
        {
            return true;
        }

        /// <summary>
        /// 让PC登陆到服务器。
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="intExpire"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendPCLogin(AirDevice dev, int intExpire)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendWakeup(AirDevice dev, int intExpire)
        {
            return true;
        }

        /// <summary>
        /// 判断服务器返回的状态字段是不是成功。
        /// </summary>
        /// <param name="strResult"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsStatSuccess(string strResult)
        {
            // As written, every status string is treated as success, including null or empty ones.
            return true;
        }

        /// <summary>
        /// 从服务器的返回的状态串中获取状态码。
        /// </summary>
        /// <param name="strResult"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long GetStatCode(string strResult)
        {
            // Zero is returned for every input. Callers that read zero as a success code will see
            // success for any string.
            return 0L;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool ThreadUnbindPC(object state)
        {
            return true;
        }

        // The push channel opened or closed: listeners hear Connect or Closed, with the code.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnConnectStateChanged(bool blnConnected, int intCode)
        {
            mIsConnected = blnConnected;
            mPushConnectState = blnConnected ? AirPushConnectState.Connected : AirPushConnectState.Disconnected;
            RaiseCallBack(blnConnected ? AirMsgType.Connect : AirMsgType.Closed, (AirErrorCode)intCode);
        }

        /// <summary>
        /// 解绑服务器连上的指定PC。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendUnbindPC()
        {
            return true;
        }

        /// <summary>
        /// The server ended the session of strAccount (signed in elsewhere: Knockout, or again from
        /// this PC: KnockoutByMyself). The session ends here without asking the server, the
        /// automatic sign-in is dropped, and the listeners hear Closed with the code.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnLoginError(string strAccount, AirErrorCode code, string strMsg, string strDetail)
        {
            AirLogger.Debug("[AirSocket.OnLoginError] " + strAccount + " " + code + " " + strDetail);
            mLastErrorCode = code;
            mLastError = strMsg;
            EndSession();
            RaiseCallBack(AirMsgType.Closed, code, null, strMsg);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnLoginError(AirErrorCode code, string strMsg, string strDetail)
        {
            OnLoginError(mUser == null ? null : mUser.Account, code, strMsg, strDetail);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendPushPing(AirDevice dev)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendPushPing(AirDevice dev, int intExpire)
        {
            return true;
        }

        /// <summary>
        /// Sends a heartbeat on the push channel; false when it is not open, or when nothing came
        /// from the server for three heartbeats' time (the channel is then closed, to be opened again).
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PostHeartBeat(int intTimeOutInSecond)
        {
            WebSocket socket = mPushSocket;
            if (socket == null || socket.State != WebSocketState.Open)
                return false;
            if ((DateTime.Now - mLastHeartBeatTime).TotalSeconds > 3 * intTimeOutInSecond)
            {
                socket.Close();
                return false;
            }
            socket.Send("{\"type\":\"heartbeat\"}");
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void PostFeedBack(string strKey, string strMid, string strStatus, string strVersion, DateTime dtEventTime, string strUniqueID)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Login(string acct, string pwd)
        {
            string strRet;
            AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
            CloseConnection();
            SignIn(AirHelper.Login(acct, pwd, out strRet, err), err);
        }

        /// <summary>Signs in with the token an earlier sign-in of the account saved (AirSetting.AutoToken).</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void AutoLogin(string acct, string strAutoToken)
        {
            string strRet;
            AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
            CloseConnection();
            SignIn(AirHelper.AutoLogin(acct, strAutoToken, out strRet, err), err);
        }

        /// <summary>
        /// The server's answer to a sign-in (asked with the push channel of an earlier session
        /// closed, so that its end does not reach this one): its user becomes the socket's, and its token for the
        /// next automatic sign-in is saved. Throws with the server's message when it refused.
        /// </summary>
        private void SignIn(JsonObject reply, AirServerRequestErrorArgs err)
        {
            AirSignIn sign = AirSignIn.Convert(reply);
            if (err.IsError || sign.User == null)
                throw new Exception(string.IsNullOrEmpty(sign.Msg) ? err.ErrCode.ToString() : sign.Msg);
            SetUser(sign.User);
            AirSetting.AutoToken = sign.User.AutoToken;
            AirSetting.IsAutoLogin = !string.IsNullOrEmpty(sign.User.AutoToken);
        }

        /// <summary>
        /// The signed-in user becomes the socket's: its devices, and its ids under the names the
        /// settings, the update check and the token code read them.
        /// </summary>
        private void SetUser(AirUser user)
        {
            CloseConnection();
            mIsLogouting = false;
            mReconnectCount = 0;
            mUser = user;
            mDeviceID = user.DeviceID;
            AllDevices = user.Devices;
            mIsLogin = true;
            AirSetting.AccountID = user.ID;
            UserBase.SetUser(user.Account, user.ID, user.Session, user.DeviceID, user.NickName, user.AccountType);
            user.InitUnreadEvent();
            mTimer.Start();
            CheckConnectState();
        }

        /// <summary>
        /// Signs out: the server ends the session, the push channel closes, the automatic sign-in
        /// is dropped, and the listeners hear Closed (AirErrorCode.None).
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Logout()
        {
            AirUser user = mUser;
            if (user == null)
                return;
            mIsLogouting = true;
            user.IsLoggingOut = true;
            PostAccount(AirHelper.HostUrlLB + "/api/logout");
            EndSession();
            RaiseCallBack(AirMsgType.Closed, AirErrorCode.None);
        }

        /// <summary>The session ends on this PC: no push channel, no phone links, no user, no automatic sign-in.</summary>
        private void EndSession()
        {
            mIsLogouting = true;
            CloseConnection();
            CloseDataService();
            AirSetting.IsAutoLogin = false;
            AirSetting.AutoToken = string.Empty;
            mUser = null;
            mIsLogin = false;
            AllDevices = null;
            UserBase.SetUser(string.Empty, string.Empty, string.Empty, string.Empty, string.Empty);
        }

        /// <summary>Opens the push channel of the signed-in user when it is neither open nor opening.</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void CheckConnectState()
        {
            if (mUser == null || mIsLogouting || mIsConnected || mIsConnecting)
                return;
            ThreadPool.QueueUserWorkItem(ThreadReconnect);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void CloseConnection()
        {
            mTimer.Stop();
            mReconnectTimer.Stop();
            WebSocket socket = mPushSocket;
            mPushSocket = null;
            if (socket != null)
            {
                socket.Opened -= OnWebSocketOpened;
                socket.Closed -= OnWebSocketClosed;
                socket.Error -= OnWebSocketError;
                socket.MessageReceived -= OnMessageReceived;
                socket.Close();
            }
            mIsConnected = false;
            mIsConnecting = false;
        }

        /// <summary>
        /// Registers a new account (its e-mail, password and nickname, with the captcha read and
        /// its id); throws with the server's message when it refused. The account can then sign in.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Register(string acct, string pwd, string nickname, string strCaptcha, string strCaptchaID)
        {
            AirSignUp sign = AirSignUp.Convert(AirHelper.Register(acct, pwd, nickname, strCaptcha, strCaptchaID));
            if (sign.Code != "1")
                throw new Exception(string.IsNullOrEmpty(sign.Msg) ? sign.Code : sign.Msg);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public Image Captcha(out string strCapthchaID)
        {
            // The out identifier must be assigned before returning, even when no image is
            // produced. Callers should check both the identifier and the returned image for null.
            strCapthchaID = null;
            return null;
        }

        /// <summary>
        /// Asks the account server whether the signed-in account's e-mail address is verified;
        /// the user keeps the answer (MailVerify). False when no account is signed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool HasEmailVerified()
        {
            AirUser user = mUser;
            JsonObject reply = user == null ? null : PostAccount(AirHelper.HostUrlLB + "/api/account/mail/state");
            if (reply != null)
                user.MailVerify = reply.getBool("MailVerify");
            return user != null && user.MailVerify;
        }

        /// <summary>
        /// Has the account server send the signed-in account its verification mail again (its
        /// link verifies the address); false when it could not.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool ReSendVerifyEmail()
        {
            return mUser != null && PostAccount(AirHelper.HostUrlLB + "/api/account/mail/resend") != null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private AirSocketResult UploadFileBySocket(AirDevice dev, string strFileName, AirFileArgs args, int intRetry, Socket client)
        {
            JsonObject package = new JsonObject();
            package.set("path", (string.IsNullOrEmpty(args.TargetPhonePath) ? PhoneDownloadFolder : args.TargetPhonePath).TrimEnd('/') + "/" + args.Name);
            package.set("size", args.TotalSize);
            bool blnOK = SocketTransferFile(package, strFileName, args);
            // A piece that did not arrive is sent again from the start, intRetry more times.
            if (!blnOK && !args.Cancel && intRetry > 0)
                return UploadFileBySocket(dev, strFileName, args, intRetry - 1, client);
            return new AirSocketResult { Result = blnOK, HasReturn = true, Message = args.ErrMsg, Value = package.get("path") };
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AirSocketResult UploadFileBySocket(AirDevice dev, string strFileName, AirFileArgs args, Socket client)
        {
            return UploadFileBySocket(dev, strFileName, args, 1, client);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static bool IsSocketConnected(Socket client)
        {
            // True is returned without inspecting the socket, so callers relying on this check
            // will proceed even with a closed client.
            return true;
        }

    }
}
