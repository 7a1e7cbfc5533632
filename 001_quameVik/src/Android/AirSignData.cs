/*
 * Turns JSON replies into plain data objects for sign-in, sign-up, push timing, cloud downloads,
 * network options and server addresses, each through a static Convert that copies named keys into
 * public fields. Most of these Convert methods return null for a null object, while AirSignIn and
 * AirSignUp do not check. AirAppInfo works differently: it groups the notifications of one app on
 * one device. It keeps unread ones unique by ID and sorted, and moves them to the read list in a
 * single step. AirAvatar and AirStoreConfig have no converter and only hold URLs, local paths and
 * loaded pictures.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using quameVik.CoreFoundation;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Android
{
    public class AirSignIn
    {
        public string Code;
        public string Msg;
        public AirUser User;

        public static AirSignIn Convert(JsonObject dict)
        {
            AirSignIn sign = new AirSignIn();
            sign.Code = dict.GetValue<string>("code");
            sign.Msg = dict.GetValue<string>("msg");
            var user = dict.GetValue<JsonObject>("user");
            // User stays null when the reply has no "user" object, so callers must check it before
            // use.
            if (user != null)
            {
                sign.User = AirUser.Convert(user);
            }
            return sign;
        }
    }

    public class AirSignUp
    {
        public string Code;
        public string Msg;

        public static AirSignUp Convert(JsonObject dict)
        {
            AirSignUp sign = new AirSignUp();
            sign.Code = dict.GetValue<string>("code");
            sign.Msg = dict.GetValue<string>("msg");
            return sign;
        }
    }

    /// <summary>
    /// Keeps a picture's remote URL together with the local file it was saved to, and holds a color
    /// and a gray form of the picture side by side.
    /// </summary>
    public class AirAvatar
    {
        public string URL;
        public string LocalPath;
        public Int64 LastUpdateTime;
        public Image Avatar;
        public Image AvatarInGray;
        public string IconCache;
        public string QuickPath;
        /// <summary>The user code reads the picture and its file under these names.</summary>
        public Image Image { get { return Avatar; } set { Avatar = value; } }
        public string LocalImgPath { get { return LocalPath; } set { LocalPath = value; } }
    }

    /// <summary>
    /// Keeps icon URLs separately for PC and Mac, but local paths only for the PC icons and the
    /// background picture.
    /// </summary>
    public class AirStoreConfig
    {
        public string URL;
        public int OpenType;
        public int Position;
        public string PCDefaultIconUrl;
        public string PCCheckIconUrl;
        public string PCDefaultIconPath;
        public string PCCheckIconPath;
        public string MacDefaultIconUrl;
        public string MacCheckIconUrl;
        public string UrlParam;
        public string CreateTime;
        public string Name;
        public Image Icon;
        /// <summary>The kind of storage offer, its background picture and where both are kept on this PC.</summary>
        public string Kind;
        public string BackImageUrl;
        public string LocalImgPath;
        public string LocalBackImgPath;
        public int CurStatus;
    }

    public class AirPushConfig
    {
        public int ActiveUser;
        public int ConnectingTimeout;
        public int CnnInterval;
        public int CnnMax;
        public int PingInterval;
        public int PingFailTry;
        public int PingFailTryInterval;
        public int PingTimeout;
        public int PingDeviceMax;
        public int PingDeviceInterval;
        public int PingDeviceOfflineExpire;

        /// <summary>
        /// Every field is read as an int under its snake_case key. DevicePushPingMgr treats
        /// PingDeviceInterval as seconds, multiplying it by 1000 for Thread.Sleep. It treats
        /// PingDeviceOfflineExpire as a count of its loop passes.
        /// </summary>
        public static AirPushConfig Convert(JsonObject dict)
        {
            if (dict == null) return null;
            AirPushConfig cfg = new AirPushConfig();
            cfg.ActiveUser = dict.GetValue<int>("active_user");
            cfg.ConnectingTimeout = dict.GetValue<int>("connecting_timeout");
            cfg.CnnInterval = dict.GetValue<int>("cnn_interval");
            cfg.CnnMax = dict.GetValue<int>("cnn_max");
            cfg.PingInterval = dict.GetValue<int>("ping_interval");
            cfg.PingFailTry = dict.GetValue<int>("ping_fail_try");
            cfg.PingFailTryInterval = dict.GetValue<int>("ping_fail_try_interval");
            cfg.PingTimeout = dict.GetValue<int>("ping_timeout");
            cfg.PingDeviceMax = dict.GetValue<int>("ping_device_max");
            cfg.PingDeviceInterval = dict.GetValue<int>("ping_device_interval");
            cfg.PingDeviceOfflineExpire = dict.GetValue<int>("ping_device_offline_expire");
            return cfg;
        }
    }

    public class AirCloudDownloadInfo
    {
        /// <summary>Makes the download info out of a reply (Convert, ConvertRemoteSupport).</summary>
        public delegate AirCloudDownloadInfo ConvertHandler(JsonObject dict);

        public string FileName;
        public string Url;
        public Int64 Size;
        // 因为vb.net里面int不能用long转型，开启溢出检查报错
        public string Hash;
        public string DeviceID;
        public string HashAlgo;
        public string Key;
        public string CloudType;
        public string Thumbnail;
        public long Expire;
        public float Duration;
        public string ID;

        public static AirCloudDownloadInfo Convert(JsonObject dict)
        {
            if (dict == null)
                return null;
            AirCloudDownloadInfo info = new AirCloudDownloadInfo();
            info.FileName = dict.GetValue<string>("filename");
            info.Url = dict.GetValue<string>("url");
            // Size goes through ToString and long.Parse rather than a typed read, so a number and
            // a numeric string in the reply give the same result: 1048576 and "1048576" both
            // become 1048576.
            info.Size = long.Parse(dict.GetValue("size").ToString());
            info.Hash = dict.GetValue<string>("hash");
            info.DeviceID = dict.GetValue<string>("device");
            info.HashAlgo = dict.GetValue<string>("hash_algo");
            info.Key = dict.GetValue<string>("file_key");
            info.CloudType = dict.GetValue<string>("appcloud_type");
            info.Thumbnail = dict.GetValue<string>("thumbnail");
            // expire is read as an int and then widened, so Expire never holds a value outside the
            // Int32 range.
            var tmp_exp = dict.GetValue<int>("expire");
            info.Expire = (long)(tmp_exp);
            info.Duration = dict.GetValue<float>("duration");
            return info;
        }

        //小帮手资源管理下载接口字段结构体不同于iTong，因此分开
        public static AirCloudDownloadInfo ConvertRemoteSupport(JsonObject dict)
        {
            if (dict == null)
                return null;
            // Reads different keys (download, name, md5, udid, key, id) and fills ID. HashAlgo,
            // CloudType, Thumbnail, Expire and Duration keep their default values.
            AirCloudDownloadInfo info = new AirCloudDownloadInfo();
            info.Url = dict.GetValue<string>("download");
            info.FileName = dict.GetValue<string>("name");
            info.Size = long.Parse(dict.GetValue("size").ToString());
            info.Hash = dict.GetValue<string>("md5");
            info.DeviceID = dict.GetValue<string>("udid");
            info.Key = dict.GetValue<string>("key");
            info.ID = dict.GetValue<string>("id");
            return info;
        }
    }

    /// <summary>
    /// Groups the notifications of one app, identified by Sku, on one device. Equality uses Sku
    /// plus Device, so two instances for the same app on the same device compare equal even when
    /// their lists differ.
    /// </summary>
    public class AirAppInfo : IEquatable<AirAppInfo>
    {
        /// <summary>
        /// Both lists start null and are created on demand; Read can make the read list the very
        /// object that was the unread list.
        /// </summary>
        private List<AirNotify> mlistUnread;
        private List<AirNotify> mlistRead;
        private AirDevice mDevice;
        private string mSku;
        private Image mIcon;
        private string mIconPath;
        private string mName;
        private string mSize;
        private bool mNoDisturb;
        //新增当不通知时 主界面不显示该应用
        private bool mNoList;

        public List<AirNotify> UnreadNotifys
        {
            get { return this.mlistUnread; }
            set { this.mlistUnread = value; }
        }

        public List<AirNotify> ReadNotifys
        {
            get { return this.mlistRead; }
            set { this.mlistRead = value; }
        }

        public AirDevice Device
        {
            get { return this.mDevice; }
            set { this.mDevice = value; }
        }

        public string Sku
        {
            get { return this.mSku; }
            set { this.mSku = value; }
        }

        public Image Icon
        {
            get { return this.mIcon; }
            set { this.mIcon = value; }
        }
        public string IconPath
        {
            get { return this.mIconPath; }
            set { this.mIconPath = value; }
        }

        public string Name
        {
            get { return this.mName; }
            set { this.mName = value; }
        }

        public string Size
        {
            get { return this.mSize; }
            set { this.mSize = value; }
        }

        public bool NoDisturb
        {
            get { return this.mNoDisturb; }
            set { this.mNoDisturb = value; }
        }
        public bool NoList
        {
            get { return this.mNoList; }
            set { this.mNoList = value; }
        }

        /// <summary>
        /// Copies the app fields from the first notification and passes it through Add, so it lands
        /// in the unread list only if its Sound is empty. IconPath and Size are set only by this
        /// constructor, and every constructor starts Icon as the bundled default picture.
        /// </summary>
        public AirAppInfo(AirDevice dev, AirNotify notify)
        {
            this.mDevice = dev;
            this.mSku = notify.Sku;
            this.mIconPath = notify.IconPath;
            this.mName = notify.Name;
            this.mSize = notify.Size;
            this.mNoDisturb = notify.NoDisturb;
            this.mIcon = Program.LoadImage("DefaultApp.png");    //这里为了安全就不调用静态图片了，太多
            this.Add(notify);
        }

        public AirAppInfo(AirDevice dev, string strSku, string strName, bool blnNoDisturb)
        {
            this.mDevice = dev;
            this.mSku = strSku;
            this.mName = strName;
            this.mNoDisturb = blnNoDisturb;
            this.mIcon = Program.LoadImage("DefaultApp.png");
        }

        /// <summary>
        /// Same as the four-argument constructor but also sets NoList, which the other constructors
        /// leave false.
        /// </summary>
        public AirAppInfo(AirDevice dev, string strSku, string strName, bool blnNoDisturb, bool blnNoList)
        {
            this.mDevice = dev;
            this.mSku = strSku;
            this.mName = strName;
            this.mNoDisturb = blnNoDisturb;
            this.mNoList = blnNoList;
            this.mIcon = Program.LoadImage("DefaultApp.png");
        }

        /// <summary>
        /// Only notifications whose Sound is the empty string are stored; any other value,
        /// including null, is ignored. A notification whose ID is already unread replaces the old
        /// entry instead of being added twice. In both cases the list is re-sorted with AirNotify's
        /// default ordering.
        /// </summary>
        public void Add(AirNotify notify)
        {
            if (notify.Sound == "")
            {
                if (this.mlistUnread == null)
                    this.mlistUnread = new List<AirNotify>();
                if (this.mlistUnread.Find(
                    delegate(AirNotify n)
                    {
                        return n.ID == notify.ID;
                    }) == null)
                {
                    this.mlistUnread.Add(notify);
                    this.UnreadNotifys.Sort();
                }
                else
                {
                    // This second Find returns the entry the first one matched, so the newer
                    // object takes its place and the list keeps one entry per ID.
                    AirNotify oldNotify = this.mlistUnread.Find(
                        delegate(AirNotify n)
                        {
                            return n.ID == notify.ID;
                        }
                    );
                    this.mlistUnread.Remove(oldNotify);
                    this.mlistUnread.Add(notify);
                    this.UnreadNotifys.Sort();
                }
            }
        }

        /// <summary>
        /// An unknown ID leaves the list unchanged, since Find then returns null and Remove has
        /// nothing to take out.
        /// </summary>
        public void Remove(string strNID)
        {
            if (this.mlistUnread == null)
                return;
            AirNotify noty = this.mlistUnread.Find(
                delegate(AirNotify n)
                {
                    return n.ID == strNID;
                }
            );
            this.mlistUnread.Remove(noty);
        }

        /// <summary>
        /// Moves every unread notification to the read list in one step. On the first call the
        /// unread list object itself becomes the read list, with no copy; later calls append to it.
        /// Unread is then null, so GetUnreadCount returns 0 until Add creates a new list.
        /// </summary>
        public void Read()
        {
            if (this.mlistRead == null)
            {
                this.mlistRead = this.mlistUnread;
            }
            else if (this.mlistUnread != null)
            {
                this.mlistRead.AddRange(this.mlistUnread);
            }
            this.mlistUnread = null;
        }

        public bool IsEmpty()
        {
            return this.mlistUnread != null && this.mlistUnread.Count() > 0;
        }

        public Int32 GetUnreadCount()
        {
            if (this.mlistUnread == null)
            {
                return 0;
            }
            return this.mlistUnread.Count();
        }

        /// <summary>
        /// Returns false for null and true for the same reference. Otherwise it returns true only
        /// when the Sku strings are equal and Device compares equal with ==.
        /// </summary>
        public bool Equals(AirAppInfo other)
        {
            if (null == other)
            {
                return false;
            }
            if (ReferenceEquals(this, other))
            {
                return true;
            }
            if (this.mSku != other.Sku)
            {
                return false;
            }
            else if (this.Device == other.Device)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }

    public class AirNetOption
    {
        public string IPAddress;
        public Int32 Port;
        public Int32 SocketPort;
        public Int32 SSLPort;
        public Int32 FilePort;
        public bool UseWiFi;
        public AirNetType Type;

        public static AirNetOption Convert(JsonObject dict)
        {
            if (dict == null) return null;
            AirNetOption nettwork = new AirNetOption();
            nettwork.IPAddress = dict.GetValue<string>("ip_address");
            nettwork.Port = dict.GetValue<int>("port");
            // Only SocketPort passes a second argument, -1, to GetValue. Type is never set here
            // and keeps its default.
            nettwork.SocketPort = dict.GetValue<int>("socket_port", -1);
            nettwork.SSLPort = dict.GetValue<int>("ssl_port");
            nettwork.FilePort = dict.GetValue<int>("file_port");
            nettwork.UseWiFi = dict.GetValue<bool>("use_wifi");
            return nettwork;
        }
    }

    public class AirLBSData
    {
        public string Code;
        public string Msg;
        public string WebUrl;
        public string WssUrl;
        public string WsUrl;
        public string WssUrlBack;
        public string WsUrlBack;
        public string RealDataUrl;

        public static AirLBSData Convert(JsonObject dict)
        {
            if (dict == null) return null;
            AirLBSData lbs = new AirLBSData();
            lbs.Code = dict.GetValue<string>("code");
            lbs.Msg = dict.GetValue<string>("msg");
            // The URLs sit under a nested data object; when it is absent, only Code and Msg are
            // filled and every URL stays null.
            JsonObject data = dict.GetValue<JsonObject>("data");
            if (data != null)
            {
                lbs.WebUrl = data.GetValue<string>("web_url");  //可能获取不到
                lbs.WssUrl = data.GetValue<string>("wss_url");     //wss 这种安全使用的WS集群推送服务器地址
                lbs.WsUrl = data.GetValue<string>("ws_url");       //ws 这种不安全的使用的WS集群推送服务器地址
                lbs.WssUrlBack = data.GetValue<string>("wss_url_back"); //ws 这种安全使用的WS热备集群推送服务器地址
                lbs.WsUrlBack = data.GetValue<string>("ws_url_back");
                lbs.RealDataUrl = data.GetValue<string>("real_data_url");
            }
            return lbs;
        }
    }
}
