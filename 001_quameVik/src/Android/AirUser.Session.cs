using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// The members of AirUser that the settings, the token refresh and the login helpers use: the
    /// saved sign-in of a user, its tokens and the JSON keys its parsers read.
    /// </summary>
    public partial class AirUser
    {
        /// <summary>
        /// Users signed in on this PC, kept for the recent-session list.
        /// </summary>
        public static List<AirUser> UserList = new List<AirUser>();

        public string Email;
        public long ExpiredTime;
        public long RefreshTokenExpiredTime;
        public SoldeLiaLoginType LoginType = SoldeLiaLoginType.account;
        public JwtSet Jwt = new JwtSet();

        private AirAvatarDownloader mAvatarDownloader;
        /// <summary>Fetches and reads this user's avatar.</summary>
        public AirAvatarDownloader UserAvatorDownloader
        {
            get { return mAvatarDownloader ?? (mAvatarDownloader = new AirAvatarDownloader(this)); }
        }

        /// <summary>A file of this user's has come down to this PC: the avatar downloader's Downloaded.</summary>
        public event System.EventHandler<AirFileArgs> FileTransfer
        {
            add { UserAvatorDownloader.Downloaded += value; }
            remove { UserAvatorDownloader.Downloaded -= value; }
        }

        public int DeviceCount
        {
            get { return Devices.Count; }
        }

        /// <summary>
        /// Whether the account has bought func. The purchase check stays with the server's
        /// answer: nothing bought, nothing granted.
        /// </summary>
        public bool CheckFunctionCanUse(CastFunction func, AirDevice dev)
        {
            return (PerchasedFunction & func) == func;
        }

        private void GetDataFlowThread()
        {
            ThreadGetDataFlow(null);
        }

        private void GetStorageConfig()
        {
            AirInterface.GetStorage();
        }

        /// <summary>Takes the advertisement offers out of the server's reply.</summary>
        private void bFnrAagCnY(JsonObject reply)
        {
            List<AirStoreConfig> configs = new List<AirStoreConfig>();
            JsonObject result = reply != null && reply.ContainsKey(AirModelKey.RESULT) ? reply[AirModelKey.RESULT] as JsonObject : null;
            JsonArray items = result != null && result.ContainsKey("Advertisement") ? result["Advertisement"] as JsonArray : null;
            if (items != null)
            {
                foreach (object item in items)
                {
                    JsonObject dict = item as JsonObject;
                    if (dict == null)
                        continue;
                    configs.Add(new AirStoreConfig
                    {
                        Name = JsonGetValue.GetJsonString(dict, "name"),
                        URL = JsonGetValue.GetJsonString(dict, "url"),
                        Kind = JsonGetValue.GetJsonString(dict, "kind"),
                        BackImageUrl = JsonGetValue.GetJsonString(dict, "image"),
                    });
                }
            }
            AdvertisementConfigs = configs;
            OnStorenfoRefresh?.Invoke();
        }

        /// <summary>Tells the listeners of OnFriendRefresh that the friends changed.</summary>
        internal void RaiseFriendRefresh()
        {
            OnFriendRefresh?.Invoke();
        }

        /// <summary>Tells the listeners of OnDeviceChange that dev came, changed or went.</summary>
        internal void RaiseDeviceChange(AirDevice dev)
        {
            OnDeviceChange?.Invoke(this, new AirEventArgs(dev));
        }

        /// <summary>Tells the listeners of UnreadCountChange that count messages of a kind are unread.</summary>
        private void OnUnreadCountChage(int count, AirUnreadMsgType type, object sender)
        {
            HandleUnreadCountChange(sender, new AirUnreadMsgArgs { Count = count, Type = type });
        }

        /// <summary>
        /// The JSON keys of the user record; the statistics codes of the same name stay in the
        /// enum quameVik.Android.AirModelKey. The token keys are the ones JwtInfo writes.
        /// </summary>
        internal static class AirModelKey
        {
            public const string RESULT = "result";
            public const string SUBRESULT = "subresult";
            public const string USER_ID = "id";
            public const string DEVICES = "devices";
            public const string AUTO_TOKEN = "auto_token";
            public const string USER_NICKNAME = "nickname";
            public const string USER_NAME = "name";
            public const string DEVICEID = "deviceid";
            public const string COUNTRY = "country";
            public const string READ_NEW = "read_new";
            public const string TOTALDATAFLOW = "total_dataflow";
            public const string USEDDATAFLOW = "used_dataflow";
            public const string DATAFLOW_REFRESHDAYS = "dataflow_refreshdays";
            public const string ACCOUNT_TYPE = "account_type";
            public const string USER_JWT_TOKEN = JwtInfo.JTOKEN;
            public const string USER_JWT_TOKEN_EXPIRE = JwtInfo.JTOKEN_EXPIRED;
            public const string USER_JWT_REFRESH_TOKEN = JwtInfo.JREFRESHTOKEN;
            public const string USER_JWT_REFRESH_TOKEN_EXPIRE = JwtInfo.JREFRESH_TOKEN_EXPIRED;
        }
    }
}
