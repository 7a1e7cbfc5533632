using System;
using System.IO;
using quameVik.CoreFoundation;
using System.Collections.Generic;
using System.Timers;
using System.Drawing;
using System.Diagnostics;
using System.Threading;

namespace quameVik.Android
{
    public partial class AirUser
    {
        public event EventHandler<AirEventArgs> OnDeviceChange;
        public static event EventHandler<AirEventArgs> OnAvatarChanged;
        public static event ThreadStart OnDataFlowRefresh;
        public static event ThreadStart OnUserInfoRefresh;
        public event ThreadStart OnStorenfoRefresh;
        public event ThreadStart OnFriendRefresh;

        private string id;
        public string ID
        {
            get
            {
                return id;
            }
            set
            {
                id = value;
                NickName = value;
            }
        }
        public string Name;
        private string nickName;
        public string NickName
        {
            get
            {
                return nickName;
            }
            set
            {
                nickName = value;
                if (string.IsNullOrWhiteSpace(nickName))
                {
                    nickName = ID;
                    return;
                }

                string[] strArray = nickName.Split(new char[] { '_' });
                short intModel;
                if ((strArray != null) && (strArray.Length >= 2) && short.TryParse(strArray[0], out intModel))
                {
                    AirModelName name = (AirModelName)(((int)intModel) - 11);
                    string str = "";
                    try
                    {
                        str = strArray[1];
                    }
                    catch (Exception)
                    {
                    }
                    nickName = AirModel.Instance.GetServicePath(name) + str;
                    id = str;
                }
            }
        }
        public string Account;

        public long TotalDataFlow;
        public long UsedDataFlow;
        public long DataFlowRefreshDays;
        public long TotalDay;
        public long VIPEndTime;
        public int IsRecurring;
        public bool ReadNew;
        public bool MailVerify;
        public bool CanSkipMailVerify;
        public int isPreminu;

        public bool HasDevice = false;
        public Dictionary<string, AirDevice> Devices = new Dictionary<string, AirDevice>();

        public Dictionary<string, AirDevice> SOSDevices = new Dictionary<string, AirDevice>();
        public Dictionary<string, AirDevice> CastDevices = new Dictionary<string, AirDevice>();
        //AirPlay 投放设备
        public string AppLastModify;

        public string Country;//国家
        public string AutoToken;//自动登录凭据
        public string DeviceID;
        public string UniqueID;
        public string Session;//会话
        public bool HasAndroidDevice;

        public bool IsLoggingOut = false;

        public int AirMirrorCocurrentCount = 0;//记录并发连接数

        public List<string> RecentTransferInfo;//邮箱，最近传文件信息
        public AirAvatar AvatarInfo;
        public List<AirDeviceType> LimitDeviceType = new List<AirDeviceType>();
        public AirAccountType AccountType;
        public CastFunction PerchasedFunction = new CastFunction();
        public bool HasTrial = false;
        public int TrialDays = 7;
        public long FreeMaxFileSize = 52428800;
        public long UnlockMaxFileSize = 2147483648;
        public long PremiumMaxFileSize;
        public long UnlockDataFlow = 10737418240;
        public long FreeFileManagementMaxFileSize = 104857600;
        public long UnlockFileManagementMaxFileSize = 1073741824L;
        public long PremiumFileManagementMaxFileSize;
        private int chargeDeviceCount = 0; //总的服务数
        public int LANTimeoutSecs = 300;
        public int WANTimeoutSecs = 60;
        public int MaxDeviceCount = 10;
        public int VipType;
        public bool IsUnlock = false;
        public bool IsEmptyAccount = false;
        public EmptyAccountMode EmptyAccountMode;
        public bool CanSendFolder = false;
        public List<AirStoreConfig> StoreConfigs = null; //存储空间配置
        public List<AirStoreConfig> AdvertisementConfigs = null; //存储空间广告
        public JsonObject SignInInfo = null; //每日签到
        public Dictionary<string, MultiThreadDownloadItem> DownloadingCloudFiles = new Dictionary<string, MultiThreadDownloadItem>();

        //JWT tokens for external API calls
        public string JwtToken = null;
        public string JwtRefreshToken = null;
        public long JwtTokenExpire = 0;
        public long JwtRefreshTokenExpire = 0;

        public string ModeType;

        public int ChargeDeviceCount
        {
            get
            {
                return this.chargeDeviceCount;
            }
        }

        //添加通知事件处理函数
        public event EventHandler<AirUnreadMsgArgs> UnreadCountChange
        {
            add
            {
                this.unreadCountChangeHandler = (EventHandler<AirUnreadMsgArgs>)Delegate.Combine(this.unreadCountChangeHandler, value);
            }
            remove
            {
                this.unreadCountChangeHandler = (EventHandler<AirUnreadMsgArgs>)Delegate.Remove(this.unreadCountChangeHandler, value);
            }
        }

        private EventHandler<AirUnreadMsgArgs> unreadCountChangeHandler;
        private int notificationUnreadCount;
        private List<AirNotify> notifys = new List<AirNotify>();
        private System.Timers.Timer unreadTimer = new System.Timers.Timer();
        public AirFavourite Favourite;

        private object syncRoot = new object();
        private AirFriendMgr friendMgr = new AirFriendMgr();

        /// <summary>
        /// 初始化未读消息数
        /// </summary>
        public void InitUnreadEvent()
        {
            // OnUnreadCountChage hands on to HandleUnreadCountChange itself (AirUser.Session.cs).
            this.unreadTimer.Interval = 1000;
            this.unreadTimer.Elapsed += new ElapsedEventHandler(this.UnreadTimerElapsed);
            this.unreadTimer.Start();
#if WINDOWS
            this.Favourite = new AirFavourite(this);
            this.GetFavourite(true);
#endif
        }

        private void HandleUnreadCountChange(object sender, AirUnreadMsgArgs e)
        {
            if (this.unreadCountChangeHandler != null)
            {
                this.unreadCountChangeHandler(this, e);
            }
        }

        /// <summary>
        /// 未读文件数
        /// </summary>
        public int FileUnreadCount
        {
            get
            {
                return this.SystemNotificationUnreadCount;
            }
        }

        /// <summary>
        /// 不显示桌面通知消息未读文件数
        /// </summary>
        public int FileUnreadCountWithoutSysNotification
        {
            get
            {
                int num = 0;
                lock (this.notifys)
                {
                    foreach (AirNotify notify in this.notifys)
                    {
                        if (((notify.FileExists == notify.TotalItems) && (notify.ReadCount < notify.TotalItems)) && (notify.NotifyType != AirNotifyType.System))
                        {
                            num++;
                        }
                    }
                    return num;
                }
            }
        }

        /// <summary>
        /// 未读短信数
        /// </summary>
        public int SmsUnreadCount
        {
            get
            {
                int num = 0;
                lock (this.notifys)
                {
                    foreach (AirNotify notify in this.notifys)
                    {
                        if (notify.NotifyType == AirNotifyType.Sms)
                        {
                            num++;
                        }
                    }
                }
                return num;
            }
        }

        /// <summary>
        /// 未读通话记录数
        /// </summary>
        public int CalllogUnreadCount
        {
            get
            {
                int num = 0;
                lock (this.notifys)
                {
                    foreach (AirNotify notify in this.notifys)
                    {
                        if (notify.NotifyType == AirNotifyType.Call)
                        {
                            num++;
                        }
                    }
                }
                return num;
            }
        }

        /// <summary>
        /// 未读通知数
        /// </summary>
        public int NotificationUnreadCount
        {
            get
            {
                return this.notificationUnreadCount;
            }
            set
            {
                this.notificationUnreadCount = value;
            }
        }

        /// <summary>
        /// 未读系统通知数
        /// </summary>
        public int SystemNotificationUnreadCount
        {
            get
            {
                int num = 0;
                lock (this.notifys)
                {
                    foreach (AirNotify notify in this.notifys)
                    {
                        if (notify.ReadCount < notify.TotalItems)
                        {
                            if (notify.NotifyType == AirNotifyType.System)
                            {
                                num++;
                            }
                            else
                            {
                                num++;
                            }
                        }
                    }
                }
                return num;
            }
            set
            {
                this.notificationUnreadCount = value;
            }
        }

        /// <summary>
        /// 实际通知列表
        /// </summary>
        public List<AirNotify> Notifys
        {
            get
            {
                return this.notifys;
            }
            set
            {
                this.notifys = value;
            }
        }

        private void UnreadTimerElapsed(object sender, ElapsedEventArgs e)
        {
            if (this.notificationUnreadCount != this.FileUnreadCount)
            {
                int num = this.notificationUnreadCount;
                this.OnUnreadCountChage(this.FileUnreadCountWithoutSysNotification, AirUnreadMsgType.NotificationFile, this);
                this.notificationUnreadCount = this.FileUnreadCount;
                // All unread notices and notifications, for the message center's badge.
                this.OnUnreadCountChage(this.notificationUnreadCount, AirUnreadMsgType.Notification, this);
            }
        }
        

        /// <summary>
        /// 获取未读收藏
        /// </summary>
        /// <param name="blnRefresh"></param>
        public void GetFavourite(bool blnRefresh)
        {
#if WINDOWS
            this.Favourite.GetUnreadFavourite(blnRefresh);
#endif
        }

        public static AirUser Convert(JsonObject dict)
        {
            AirUser user = new AirUser();
            // ID first: setting it also sets NickName, which the nickname below then replaces.
            if (dict.ContainsKey(AirModelKey.USER_ID))
            {
                user.ID = dict.getString(AirModelKey.USER_ID);
            }
            if (dict.ContainsKey(AirModelKey.USER_NICKNAME))
            {
                user.NickName = dict.getString(AirModelKey.USER_NICKNAME);
            }
            if (dict.ContainsKey(AirModelKey.USER_NAME))
            {
                user.Account = dict.getString(AirModelKey.USER_NAME);
            }
            if (dict.ContainsKey(AirModelKey.DEVICEID))
            {
                user.DeviceID = dict.getString(AirModelKey.DEVICEID);
            }
            if (dict.ContainsKey(AirModelKey.AUTO_TOKEN))
            {
                user.AutoToken = dict.getString(AirModelKey.AUTO_TOKEN);
            }
            if (dict.ContainsKey(AirModelKey.COUNTRY))
            {
                user.Country = dict.getString(AirModelKey.COUNTRY);
            }
            if (dict.ContainsKey(AirModelKey.READ_NEW))
            {
                user.ReadNew = dict.getBool(AirModelKey.READ_NEW);
            }
            if (dict.ContainsKey("IsPreminu"))
            {
                user.isPreminu = dict.getInt("IsPreminu");
            }
            JsonArray devices = dict.Get(AirModelKey.DEVICES) as JsonArray;
            if (devices != null)
            {
                foreach (JsonContainer item in devices)
                {
                    AirDevice dev = new AirDevice();
                    AirSocket.Instance.UpdateDevice(dev, item as JsonObject, false);
                    if (dev.IsGlobalDevice())
                        user.Devices[dev.DeviceID] = dev;
                }
                user.HasDevice = user.Devices.Count > 0;
            }
            user.UpdateCommonUserInfo(dict);
            user.UpdateJwtTokens(dict);
            return user;
        }

        /// <summary>
        /// 更新通用用户数据
        /// </summary>
        /// <param name="dict"></param>
        public void UpdateCommonUserInfo(JsonObject dict)
        {
            if (dict.ContainsKey(AirModelKey.TOTALDATAFLOW))
            {
                this.TotalDataFlow = dict.getLong(AirModelKey.TOTALDATAFLOW);
            }
            if (dict.ContainsKey(AirModelKey.USEDDATAFLOW))
            {
                UsedDataFlow = dict.getLong(AirModelKey.USEDDATAFLOW);
            }
            if (dict.ContainsKey("TotalDay"))
            {
                this.TotalDay = dict.getLong("TotalDay");
            }
            if (dict.ContainsKey(AirModelKey.DATAFLOW_REFRESHDAYS))
            {
                this.DataFlowRefreshDays = dict.getLong(AirModelKey.DATAFLOW_REFRESHDAYS);
            }

            if (dict.ContainsKey("VIPEndTime"))
            {
                this.VIPEndTime = dict.getLong("VIPEndTime");
            }
            if (dict.ContainsKey("IsRecurring"))
            {
                this.IsRecurring = dict.getInt("IsRecurring");
            }
            if (dict.ContainsKey("MailVerify"))
            {
                this.MailVerify = dict.getBool("MailVerify");
            }
            if (dict.ContainsKey("CanSkipMailVerify"))
            {
                this.CanSkipMailVerify = System.Convert.ToBoolean(dict.getInt("CanSkipMailVerify"));
            }


            if (dict.ContainsKey(AirModelKey.ACCOUNT_TYPE))
            {
                string aCCOUNT_TYPE = dict.getString(AirModelKey.ACCOUNT_TYPE);
                if (aCCOUNT_TYPE == "0")
                {
                    this.AccountType = AirAccountType.Basic;
                }
                else if (aCCOUNT_TYPE == "1")
                {
                    this.AccountType = AirAccountType.PlanPremium;
                }
                else if (aCCOUNT_TYPE == "2")
                {
                    this.AccountType = AirAccountType.PlanPremiumNew;
                }
            }

            if (dict.ContainsKey("VipType"))
            {
                this.VipType = dict.getInt("VipType");
            }


            if (dict.ContainsKey("TotalDevice"))
            {
                this.MaxDeviceCount = dict.getInt("TotalDevice");
            }
            this.CanSendFolder = false;
        }

        public void UpdateJwtTokens(JsonObject dict)
        {
            if (dict.ContainsKey(AirModelKey.USER_JWT_TOKEN))
            {
                this.JwtToken = dict.getString(AirModelKey.USER_JWT_TOKEN);
            }
            if (dict.ContainsKey(AirModelKey.USER_JWT_REFRESH_TOKEN))
            {
                this.JwtRefreshToken = dict.getString(AirModelKey.USER_JWT_REFRESH_TOKEN);
            }
            if (dict.ContainsKey(AirModelKey.USER_JWT_TOKEN_EXPIRE))
            {
                this.JwtTokenExpire = dict.getLong(AirModelKey.USER_JWT_TOKEN_EXPIRE);
            }
            if (dict.ContainsKey(AirModelKey.USER_JWT_REFRESH_TOKEN_EXPIRE))
            {
                this.JwtRefreshTokenExpire = dict.getLong(AirModelKey.USER_JWT_REFRESH_TOKEN_EXPIRE);
            }
            // The token refresh reads the tokens from Jwt: they go there too, with where to refresh them.
            if (dict.ContainsKey(AirModelKey.USER_JWT_TOKEN))
            {
                JwtInfo jwt = new JwtInfo(dict) { RefreshUrl = AirSetting.UrlRefreshJwtToken, utoken = this.JwtToken, urefresh_token = this.JwtRefreshToken, utoken_expired = this.JwtTokenExpire, urefresh_token_expired = this.JwtRefreshTokenExpire };
                this.Jwt.BizJwtInfo = jwt;
                this.Jwt.DefaultJwtToken = jwt;
            }
            AirLogger.Debug($"JWT tokens updated. AccessToken expire: {this.JwtTokenExpire}, RefreshToken expire: {this.JwtRefreshTokenExpire}");
        }

        /// <summary>
        /// 刷新设备列表
        /// </summary>
        /// <param name="lstCurrentDevice"></param>
        public void RefreshDeviceList(Dictionary<string, AirDevice> lstCurrentDevice)
        {
            RefreshDeviceList(lstCurrentDevice, false);
        }

        /// <summary>
        /// 刷新设备列表
        /// </summary>
        /// <param name="lstCurrentDevice"></param>
        public void RefreshDeviceList(Dictionary<string, AirDevice> lstCurrentDevice, bool blnCanShowNotification)
        {
            foreach (AirDevice device in lstCurrentDevice.Values)
            {
                if (!this.Devices.ContainsKey(device.Address))
                {
                    this.Devices[device.Address] = device;
                    this.Devices[device.Address].CanShowNotification = blnCanShowNotification;
                    if (this.OnDeviceChange != null)
                    {
                        this.OnDeviceChange(this, new AirEventArgs(device));
                    }                    
                }
                else
                {
                    this.Devices[device.Address].Alias = device.Alias;
                    this.Devices[device.Address].UpdateMonitorAddress(device.Address, device.Port);
                    this.Devices[device.Address].Port = device.Port;
                    this.Devices[device.Address].Port = device.Port;
                    this.Devices[device.Address].Type = device.Type;
                    this.Devices[device.Address].HarewareModel = device.HarewareModel;
                    this.Devices[device.Address].SupportMirror = device.SupportMirror;
                    if (this.Devices[device.Address].SupportMirror)
                    {
                        this.Devices[device.Address].AirMirrorPort = device.AirMirrorPort;
                        this.Devices[device.Address].UpdateAirMirrorAddress(device.Address, device.AirMirrorPort);
                    }

                    this.Devices[device.Address].DiscoverType = device.DiscoverType;
                }
            }
        }

        /// <summary>
        /// 获取用户的信息
        /// </summary>
        public void GetDataFlow()
        {
            new Thread(new ThreadStart(GetDataFlowThread)).Start();
        }

        /// <summary>
        /// 获取流量信息
        /// </summary>
        public void ConvertDataFlow(JsonObject dictResult)
        {
            if (dictResult.ContainsKey(AirModelKey.USEDDATAFLOW))
            {
                this.UsedDataFlow = dictResult.getLong(AirModelKey.USEDDATAFLOW);
            }
            if (dictResult.ContainsKey(AirModelKey.TOTALDATAFLOW))
            {
                this.TotalDataFlow = dictResult.getLong(AirModelKey.TOTALDATAFLOW);
            }
            if (dictResult.ContainsKey(AirModelKey.DATAFLOW_REFRESHDAYS))
            {
                this.DataFlowRefreshDays = dictResult.getLong(AirModelKey.DATAFLOW_REFRESHDAYS);
            }
            if (dictResult.ContainsKey("Country"))
            {
                this.Country = dictResult.getString("Country");
            }

            if (AirUser.OnDataFlowRefresh != null)
            {
                AirUser.OnDataFlowRefresh();
            }
        }

        /// <summary>
        /// 刷新流量
        /// </summary>
        /// <param name="objInfo"></param>
        public void ThreadGetDataFlow(object objInfo)
        {
        }

        public Image Avatar
        {
            get
            {
                if (this.AvatarInfo == null)
                {
                    return null;
                }
                return this.AvatarInfo.Image;
            }
            set
            {
                if (value != null)
                {
                    this.AvatarInfo.Image = value;
                }
            }
        }

        /// <summary>
        /// 下载头像
        /// </summary>
        /// <param name="objInfo"></param>
        public void DownloadAvatar(object objInfo)
        {
            if (this.AvatarInfo != null)
            {
                try
                {
                    try
                    {
                        if (!Directory.Exists(Path.GetDirectoryName(this.AvatarInfo.LocalImgPath.ToLower())))
                        {
                            Directory.CreateDirectory(Path.GetDirectoryName(this.AvatarInfo.LocalImgPath.ToLower()));
                        }
                    }
                    catch (Exception exception1)
                    {
                        AirLogger.Error("Directory.CreateDirectory:", exception1);
                    }
                }
                catch (Exception exception3)
                {
                    AirLogger.Error("[AirUser.DownloadAvatar]", exception3);
                }

            }
        }

        /// <summary>
        /// 下载存储广告图片
        /// </summary>
        public void DownloadStoreIcon(object objInfo)
        {
            if ((this.StoreConfigs != null) && (this.StoreConfigs.Count > 0))
            {
                try
                {
                    foreach (AirStoreConfig config in this.StoreConfigs)
                    {
                        if (!string.IsNullOrEmpty(config.BackImageUrl) && (!File.Exists(config.LocalBackImgPath) || (config.CurStatus == 0)))
                        {
                            AirModel.Instance.DownloadFile(config.BackImageUrl, config.LocalBackImgPath);
                            string str2 = Path.GetDirectoryName(config.LocalBackImgPath) + @"\" + UIUtils.GetFileMD5(config.LocalBackImgPath) + ".jpg";
                            try
                            {
                                if (File.Exists(str2))
                                {
                                    this.OnStorenfoRefresh?.Invoke();
                                    continue;
                                }
                                if (File.Exists(config.LocalBackImgPath))
                                {
                                    File.Move(config.LocalBackImgPath, str2);
                                    this.OnStorenfoRefresh?.Invoke();
                                }
                            }
                            catch (Exception exception2)
                            {
                                AirLogger.Error("[DownloadStoreIcon BackImg]", exception2);
                            }
                        }
                    }
                }
                catch (Exception exception3)
                {
                    AirLogger.Error("[DownloadStoreIcon]", exception3);
                }
            }
        }

        /// <summary>
        /// 获取国家
        /// </summary>
        public bool GetCountry(object objData)
        {
            for (int num = 0; num < 10; num++)
            {
                if (AirInterface.GetCountry(out String country))
                {
                    this.Country = country;
                    return true;
                }
                Thread.Sleep(10000 * (num + 1));
            }
            
            return false;
        }

        /// <summary>
        /// 获取广告国家
        /// </summary>
        public bool GetAD(object objData)
        {
            AirLogger.Debug("GetAD start");
            for (int i = 0; i < 5; i++)
            {
                if (AirInterface.GetAdvertise())
                {
                    this.bFnrAagCnY(AirModel.Instance.BrCRZFTigpl);
                    break;
                }
                Thread.Sleep(0x2710 * (i + 1));
                AirLogger.Debug("GetAD Exec Fail,retry" + i);
            }
            return true;
        }

        /// <summary>
        /// 国家是否是中国
        /// </summary>
        /// <returns></returns>
        public bool IsChina()
        {
            return ((((this.Country == "CN") || (this.Country == "CHA")) || ((this.Country == "CHN") || (this.Country == "65860"))) || (((this.Country == "53279") || (this.Country == "65865")) || ((this.Country == "45033") || (this.Country == "65699"))));
        }

        /// <summary>
        /// 获取存储空间
        /// </summary>
        public void GetStoreConfig()
        {
            this.AdvertisementConfigs = new List<AirStoreConfig>();
            {
                try
                {
                    GetStorageConfig();
                    JsonObject dictionary;
                    if ((AirModel.Instance.BrCRZFTigpl != null) && AirModel.Instance.BrCRZFTigpl.ContainsKey(AirModelKey.RESULT))
                    {
                        dictionary = (JsonObject)AirModel.Instance.BrCRZFTigpl[AirModelKey.RESULT];
                        if ((dictionary != null) && dictionary.ContainsKey(AirModelKey.SUBRESULT))
                        {
                            JsonObject obj3 = (JsonObject)dictionary[AirModelKey.SUBRESULT];
                            if ((obj3 != null) && obj3.ContainsKey("StorageConfig"))
                            {
                                List<AirStoreConfig> objA = new List<AirStoreConfig>();
                                objA = MyJson.DeserializeFromObject<List<AirStoreConfig>>(obj3["StorageConfig"]);

                                foreach (AirStoreConfig config in objA)
                                {
                                    config.LocalImgPath = UIUtils.GetStoreImageFilePath(this.Account, config.Kind, AirModel.Instance.DowLocationJsonConfig);
                                    config.LocalBackImgPath = UIUtils.GetStoreImageFilePath(this.Account, config.Kind + "default", AirModel.Instance.DowLocationJsonConfig);
                                }
                                this.StoreConfigs = new List<AirStoreConfig>();
                                this.StoreConfigs.AddRange(objA);

                                this.StoreConfigs.Sort(delegate (AirStoreConfig x, AirStoreConfig y)
                            {
                                if (x.Position < y.Position)
                                {
                                    return -1;
                                }
                                if (x.Position == y.Position)
                                {
                                    return 0;
                                }
                                return 1;
                            });
                                this.OnStorenfoRefresh?.Invoke();
                                new Thread(new ParameterizedThreadStart(this.DownloadStoreIcon)).Start();
                            }
                        }
                    }
                }
                catch (Exception exception1)
                {
                    AirLogger.Error("[AirUser.GetStoreConfig]", exception1);
                }
            }
        }

        /// <summary>
        /// 获取好友列表
        /// </summary>
        public AirFriendMgr FriendMgr
        {
            get
            {
                AirLogger.Debug("[AirUser.ada48b1aa49e414481ee510c82674147]:" + this.friendMgr.Friends.Count);
                return this.friendMgr;
            }
        }

        /// <summary>
        /// 获取好友列表
        /// </summary>
        public Dictionary<string, AirFriend> Friends
        {
            get
            {
                return this.friendMgr.Friends;
            }
        }
        
    }
}
