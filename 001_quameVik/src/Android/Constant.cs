/*
 * Holds sign-in token data, audio event arguments, app info headers and server address results,
 * plus a static MyApp that fills one shared AppUserInfo for the whole process. JwtInfo reads token
 * fields from a JsonObject and keeps them. It then arms its own System.Timers.Timer, which later
 * hands the instance to AirSocket.Instance.RefreshJwtTokenForThread on a worker thread shortly
 * before the token expires. AppBaseInfo, AppDetailInfo and AppUserInfo form an inheritance chain.
 * MyApp serializes its AppUserInfo and reads it back as one level of that chain before building a
 * dictionary. MyApp.Init stores the encryption key that jq needs and runs InitThread only on its
 * first call.
 */
using System;
using System.Collections.Generic;
using System.Text;
using quameVik.CoreFoundation;
using quameVik.CoreModule;
using System.Globalization;
using System.Threading;
using quameVik.Device;
using NAudio.Wave;
using quameVik.Android;
using System.Security.Cryptography;
using Jdktools;
using System.Net.WebSockets;
using AirDroid.Net.WebSockets;
using System.Timers;
using System.IO;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// Jwt通用信息体，Web、Web限定、OTA授权码、账户通过接口获取都可以转成这个格式
    /// </summary>
    public class JwtInfo
    {
        // 设备登录凭证
        public string JwtToken;
        // 刷新设备登录凭证
        public string JwtRefreshToken;
        //设备登录凭证到期时间
        public long JwtTokenExpire;
        //刷新设备登录凭证到期时间
        public long JwtRefreshTokenExpire;
        #region Json 书写格式
        /// <summary>
        /// These are the JSON key names read by ParseJwtToken. UpdateJwtTokens also checks them, so
        /// each stored field is overwritten only when its key is present in the dictionary.
        /// </summary>
        public const string JTOKEN = "utoken";
        public const string JTOKEN_EXPIRED = "utoken_expired";
        public const string JREFRESHTOKEN = "urefresh_token";
        public const string JREFRESH_TOKEN_EXPIRED = "urefresh_token_expired";
        #endregion
        /// <summary>The request header that carries the token, and its value.</summary>
        public string HeaderKey { get { return @"Authorization"; } }
        /// <summary>
        /// Empty while no token is held. Otherwise it is the token prefixed with the Bearer scheme,
        /// meant to be sent under HeaderKey.
        /// </summary>
        public string ContentStr { get { return string.IsNullOrEmpty(JwtToken) ? string.Empty : @"Bearer " + JwtToken; } }
        public string ModType;
        public string DeviceType;
        public string DeviceID;
        public string RefreshUrl;
        public int mTryRefreshJwtTokenCount;
        public int mFinishedRefreshJwtTokenCount;
        /// <summary>
        /// mLastUpdateTime，还在初始化的时候，为0，当第一次验证Session时，或者刷新Utoken时，要更新这个时间
        /// </summary>
        public long mLastUpdateTime;
        /// <summary>
        /// 是否企业版
        /// </summary>
        public bool IsBiz;
        // 是否需要双重认证
        public bool need_verify_2fa;
        // 是否已完成双重认证
        public bool has_finished_2fa_setting;
        // 是否需要 skip 双重认证
        public bool skip_verify_2fa;
        // 设备登录凭证
        public string utoken;
        // 设备登录凭证到期时间
        public long utoken_expired;
        // 刷新设备登录凭证
        public string urefresh_token;
        // 刷新设备登录凭证到期时间
        public long urefresh_token_expired;
        /// <summary>
        /// One timer per instance, created in both constructors and reused. Re-arming only changes
        /// Interval and re-attaches the same handler.
        /// </summary>
        System.Timers.Timer Timer;

        /// <summary>
        /// Copies the utoken fields into JwtToken and JwtRefreshToken, and does so even when no
        /// expiry is known. With utoken_expired at or below zero the timer is left stopped.
        /// AutoReset is not set here, so it keeps whatever value it already has on this instance.
        /// </summary>
        public void SaveToken()
        {
            Timer.Stop();
            // 兼容
            this.JwtToken = utoken;
            this.JwtRefreshToken = urefresh_token;

            if (utoken_expired <= 0)
                return;

                #region 到时间时，提前 WAN_INTERFACE_TIMEOUT_SECNODS 时间刷新Token
                // Token到时间时，提前 WAN_INTERFACE_TIMEOUT_SECNODS 时间刷新Token
                Timer.Interval = (utoken_expired * 1000) - (AirSocket.WAN_INTERFACE_TIMEOUT_SECNODS * 1000);
            #endregion

            // Removing before adding keeps a single subscription however often the timer is
            // re-armed. Delegates for the same method and target compare equal, and removing an
            // absent one does nothing.
            Timer.Elapsed -= new System.Timers.ElapsedEventHandler(Timer_Elapsed);
            Timer.Elapsed += new System.Timers.ElapsedEventHandler(Timer_Elapsed);
            Timer.Start();
        }

        /// <summary>
        /// Strings start empty rather than null, so ContentStr and callers see empty values. The
        /// timer is created but not started.
        /// </summary>
        public JwtInfo()
        {
            JwtToken = string.Empty;
            JwtRefreshToken = string.Empty;
            ModType = "";
            DeviceType = "";
            DeviceID = "";
            RefreshUrl = "";
            utoken = string.Empty;
            urefresh_token = string.Empty;
            Timer = new System.Timers.Timer();
        }

        /// <summary>
        /// Same defaults as the parameterless constructor, then the dictionary is applied, which
        /// can start the refresh timer at once.
        /// </summary>
        public JwtInfo(JsonObject dict)
        {
            JwtToken = string.Empty;
            JwtRefreshToken = string.Empty;
            ModType = "";
            DeviceType = "";
            DeviceID = "";
            RefreshUrl = "";
            utoken = string.Empty;
            urefresh_token = string.Empty;

            Timer = new System.Timers.Timer();
            UpdateJwtTokens(dict);
        }
        
        /// <summary>
        /// Parses all four values first, then assigns only those whose key is present, so a partial
        /// response keeps the older values. The expiry is used as a relative duration in seconds.
        /// For example, an expiry of 7200 with a timeout of 60 gives an interval of 7,140,000 ms.
        /// If the expiry is not above the timeout, the full expiry is used instead.
        /// </summary>
        public void UpdateJwtTokens(JsonObject dict)
        {
            Tuple<string, long, string, long> ret = JwtInfo.ParseJwtToken(dict);
            var jwtToken = ret.Item1;
            var jwtTokenExpire = ret.Item2;
            //返回的字符里面包含utoken
            if (dict.ContainsKey(JTOKEN))
                JwtToken = jwtToken;
            //返回的字符里面包含utoken_expired
            if (dict.ContainsKey(JTOKEN_EXPIRED))
            {
                JwtTokenExpire = jwtTokenExpire;
                Timer.Stop();
                #region 修改刷新token时间
                //到时间时，提前WAN_INTERFACE_TIMEOUT_SECNODS时间刷新Token
                if (JwtTokenExpire > AirSocket.WAN_INTERFACE_TIMEOUT_SECNODS)
                {
                    Timer.Interval = (JwtTokenExpire * 1000) - (AirSocket.WAN_INTERFACE_TIMEOUT_SECNODS * 1000);
                }
                else
                {
                    Timer.Interval = (JwtTokenExpire * 1000);
                }
                #endregion
                Timer.Elapsed -= new System.Timers.ElapsedEventHandler(Timer_Elapsed);
                Timer.Elapsed += new System.Timers.ElapsedEventHandler(Timer_Elapsed);
                // One-shot: the timer fires once, and Timer_Elapsed does not re-arm it. The next
                // countdown needs UpdateJwtTokens, SaveToken or RestartTimer.
                Timer.AutoReset = false;
                Timer.Start();
            }
            //返回的字符里面包含urefresh_token
            if (dict.ContainsKey(JREFRESHTOKEN))
                JwtRefreshToken = ret.Item3;
            // 返回的字符里面包含urefresh_token_expired
            if (dict.ContainsKey(JREFRESH_TOKEN_EXPIRED))
                JwtRefreshTokenExpire = ret.Item4;
        }

        /// <summary>
        /// Stop then Start restarts the countdown from the beginning using the current Interval,
        /// with the current AutoReset setting.
        /// </summary>
        public void RestartTimer()
        {
            Timer.Stop();
            Timer.Start();
        }

        /// <summary>
        /// Int64.TryParse writes 0 on failure, so a missing or non-numeric expiry comes back as 0.
        /// The token strings are whatever GetJsonString returns for their keys.
        /// </summary>
        public static Tuple<string, long, string, long> ParseJwtToken(JsonObject dict)
        {
            var jwtToken = JsonGetValue.GetJsonString(dict, JTOKEN);
            var jwtTokenExpire = 0L; Int64.TryParse(JsonGetValue.GetJsonString(dict, JTOKEN_EXPIRED), out jwtTokenExpire);
            var jwtFresh = JsonGetValue.GetJsonString(dict, JREFRESHTOKEN);
            var jwtFreshExpire = 0L; Int64.TryParse(JsonGetValue.GetJsonString(dict, JREFRESH_TOKEN_EXPIRED), out jwtFreshExpire);

            return Tuple.Create(jwtToken, jwtTokenExpire, jwtFresh, jwtFreshExpire);
        }
        //定时刷新Token
        private void Timer_Elapsed(object sender, ElapsedEventArgs e)
        {
            try
            {
                #region 定时刷新Token
                // Each refresh run is named with a new GUID, and this instance is passed as the
                // state to RefreshJwtTokenForThread. An exception while starting the run is only
                // logged, and no retry is scheduled here.
                Guid guid = Guid.NewGuid();
                quameVik.Android.AirThreadManage.ThreadRun(guid.ToString(), new AirActionDelegate<object>(AirSocket.Instance.RefreshJwtTokenForThread), this);

                #endregion
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "定时刷新Token ");
            }
        }
    }

    // 专门为AirMirror客户端录像用的AudioEventArgs
    public class AudioEventArgs : WaveInEventArgs
    {
        public int BitsPerSample;
        public int SampleRate;
        public int Channels;
        /// <summary>
        /// The buffer and length go to WaveInEventArgs. BitsPerSample, SampleRate and Channels stay
        /// 0 until the caller sets them after construction.
        /// </summary>
        public AudioEventArgs(byte[] data, int length)
            : base(data, length)
        {

        }
    }

    /// <summary>
    /// skPush2的一级属性
    /// </summary>
    public class AppBaseInfo
    {
        /// <summary>
        /// InitThread fills this numeric version and both app_ver and app_version from the same
        /// software version source.
        /// </summary>
        public int version;
        public string app_ver;
        public string app_version;
        public string lang;
        public string device_type;
        public string mode_type; // 个人版传什么
        public AppBaseInfo()
        {
            app_ver = string.Empty;
            app_version = string.Empty;
            lang = string.Empty;
            device_type = string.Empty;
            mode_type = string.Empty;
        }
    }

    /// <summary>
    /// skPush2的二级属性
    /// </summary>
    public class AppDetailInfo : AppBaseInfo
    {
        /// <summary>
        /// Computed from the clock on every read rather than stored, so each serialization carries
        /// the time of that read.
        /// </summary>
        public long ts
        {
            get
            {
                return DateTimeToTimestampSeconds(DateTime.Now);
            }
        }
        public string unique_id;
        public string local_ip;
        public string name;
        public string mac;
        public string manu;
        public string os;
        public string os_version;
        public string os_type;
        public string channel;
        public string model;
        public string country;
        /// <summary>
        /// The date is converted to UTC before the epoch is subtracted. Convert.ToInt64 rounds to
        /// the nearest second rather than truncating, so 0.6 s past a second counts as the next
        /// second.
        /// </summary>
        public static long DateTimeToTimestampSeconds(DateTime dtDate)
        {
            TimeSpan ts = dtDate.ToUniversalTime() - new DateTime(1970, 1, 1, 0, 0, 0, 0);
            return Convert.ToInt64(ts.TotalSeconds);
        }

        public AppDetailInfo()
        {
            unique_id = string.Empty;
            local_ip = string.Empty;
            name = string.Empty;
            mac = string.Empty;
            manu = string.Empty;
            os = string.Empty;
            os_version = string.Empty;
            os_type = string.Empty;
            channel = string.Empty;
            model = string.Empty;
            country = string.Empty;
        }
    }

    /// <summary>
    /// skPush2的最外层属性
    /// </summary>
    public class AppUserInfo : AppDetailInfo
    {
        public string utoken;       // 登录凭证
        public string account_id;
        public string device_id;        // ？？？权限组用得着吗
        /// <summary>
        /// Set through SetKey, normally by MyApp.Init, and null until then. jq uses it as both the
        /// DES key and the IV.
        /// </summary>
        private byte[] g_skey;
        #region R-Fly协议用到的方法，就是返回个ID（device_id > unique_id），以最终用于服务端生产deviceId参数
        //用于登录过程中，设置全局客户端ID设置全局客户端ID
        public string ClientID
        {
            // Prefers device_id when it is non-empty and otherwise falls back to unique_id. For
            // example, after SetUser with an empty device_id, the MD5-based id from InitThread is
            // returned.
            get
            {
                if (!String.IsNullOrEmpty(device_id))
                    return device_id;
                else
                    return this.unique_id;
            }
        }
        #endregion

        public void SetKey(byte[] arrKey)
        {
            this.g_skey = arrKey;
        }

        /// <summary>
        /// 获取加密的json串
        /// </summary>
        public string jq
        {
            // Only a business build with a key set yields data; in every other case it returns an
            // empty string. The utoken, mode_type and account_id fields are put into JSON, encoded
            // as UTF-8, DES-encrypted with the key as both key and IV, and hex-encoded. Being a
            // computed property, it is rebuilt on each read, and GetAppUserData removes it for
            // AirDroid runs.
            get
            {
                string ret = string.Empty;

                if (Folder.IsAirDroidBusiness && g_skey != null)
                {
                    // 组装json
                    Dictionary<object, object> jsonMe = new Dictionary<object, object>();
                    jsonMe.Add("utoken", this.utoken);
                    jsonMe.Add("mode_type", this.mode_type);
                    jsonMe.Add("account_id", this.account_id);

                    string strJson = MyJson.SerializeToJsonString(jsonMe);
                    // 传入json字符串，rsa，des加密
                    ret = Common.ToHexString(Common.EncryptDES(Encoding.UTF8.GetBytes(strJson), g_skey, g_skey));
                }
                return ret;
            }
        }

        public AppUserInfo()
        {
            utoken = string.Empty;
            account_id = string.Empty;
            device_id = string.Empty;
        }
    }

    /// <summary>
    /// Result fields: code and error_code default to 0, and every string starts empty, so unset
    /// URLs and their _bak alternates read as empty rather than null.
    /// </summary>
    public class skLbsInfo
    {
        public int code;
        public int error_code;
        public string msg;
        public string forward_tcp_url;
        public string forward_ws_url;
        public string forward_wss_url;
        public string vnc_forward_url;
        public string vnc_forward_ws_url;
        public string vnc_forward_wss_url;

        public string weburl;
        public string wssurl;
        public string wssurl_bak;
        /// <summary>
        /// 有ws:和wss两种格式
        /// </summary>
        public string wsurl;
        public string wsurl_bak;
        public string data_url;
        public string data_url_bak;
        /// <summary>
        /// 订阅服
        /// </summary>
        public string push_ws_sub_url;
        public string push_wss_sub_url;
        public string push_tcp_sub_url;
        public string push_ws_sub_url_bak;
        public string push_wss_sub_url_bak;
        public string push_tcp_sub_url_bak;
        /// <summary>
        /// 推送服
        /// </summary>
        public string push_pub_url;

        public skLbsInfo()
        {
            msg = string.Empty;
            forward_tcp_url = string.Empty;
            forward_ws_url = string.Empty;
            forward_wss_url = string.Empty;
            vnc_forward_url = string.Empty;
            vnc_forward_ws_url = string.Empty;
            vnc_forward_wss_url = string.Empty;
            weburl = string.Empty;
            wssurl = string.Empty;
            wssurl_bak = string.Empty;
            wsurl = string.Empty;
            wsurl_bak = string.Empty;
            data_url = string.Empty;
            data_url_bak = string.Empty;
            push_ws_sub_url = string.Empty;
            push_wss_sub_url = string.Empty;
            push_tcp_sub_url = string.Empty;
            push_ws_sub_url_bak = string.Empty;
            push_wss_sub_url_bak = string.Empty;
            push_tcp_sub_url_bak = string.Empty;
            push_pub_url = string.Empty;
        }
    }

    public class MyApp
    {
        #region 静态内容
        /// <summary>
        /// Current hands out this same instance, so writes from SetUser and InitThread are seen by
        /// every caller. Only Init takes lockObj.
        /// </summary>
        static AppUserInfo _myInfo = new AppUserInfo();     // 静态变量本身在属于Heap Data Segment ，如果不是动态分配 不算Heap            
        static bool hasInit = false;
        static object lockObj = new object();
        public static AppUserInfo Current => _myInfo;
        /// <summary>
        /// InitThread reads DeviceType and ModeType once, so a change made after it runs does not
        /// reach device_type or mode_type.
        /// </summary>
        static skDeviceType _DeviceType = skDeviceType.Cast_Win;
        public static skDeviceType DeviceType { get => _DeviceType; internal set => _DeviceType = value; }
        static skModeType _ModeType = skModeType.Biz_PC;
        public static skModeType ModeType { get => _ModeType; internal set => _ModeType = value; }
        #endregion

        /// <summary>
        /// The key is replaced on every call, but InitThread runs only the first time. hasInit is
        /// set before InitThread, so a failing initialisation is not retried. With runInThread the
        /// work is handed to ThreadMgr.Start instead of running inside the lock.
        /// </summary>
        public static void Init(byte[] arrKey, bool runInThread = false)
        {
            lock (lockObj)
            {
                _myInfo.SetKey(arrKey);
                if (hasInit == false)
                {
                    hasInit = true;
                    if (runInThread)
                    {
                        ThreadMgr.Start(() => { InitThread(); });
                    }
                    else
                    {
                        InitThread();
                    }
                }
            }
        }

        /// <summary>
        /// Country is overwritten only when a non-empty value is passed. If InitThread runs after
        /// this call, it still resets country to the current region.
        /// </summary>
        public static void SetUser(string utoken, string account_id, string device_id,string country="")
        {
            _myInfo.utoken = utoken;
            _myInfo.account_id = account_id;
            _myInfo.device_id = device_id; //设置是个AID vs UUID？修改之前devie_id 是个空值
            if(!string.IsNullOrEmpty(country))
                _myInfo.country = country;
        }
        /// <summary>
        /// 获取计算机的信息
        /// </summary>
        /// <returns></returns>
        public static string GetComputerInfo()
        {
            // For AirDroid builds total physical memory is left out of the JSON. That changes the
            // text hashed by GetUniqueID, and so the resulting unique_id.
            bool needTotalPhysicalMemory = true;
            if (Folder.IsAirDroid)
            {
                needTotalPhysicalMemory = false;
            }
            return CoreFoundation.MyJson.SerializeToJsonString(AuthInfo.GetComputerInfo(true, needTotalPhysicalMemory));
        }

        /// <summary>
        /// 获取UniqueID
        /// </summary>
        /// <returns></returns>
        public static string GetUniqueID()
        {
            // The id is the MD5 hex of the serialized computer info. Any change in the fields or
            // their serialized form gives a different id.
            string strComInfo = GetComputerInfo();
            return Common.GetMd5Hex(strComInfo);
        }

        #region hide
        /// <summary>
        /// A single try covers all assignments. An exception stops at the failing field and leaves
        /// the later fields at their constructor defaults, and the elapsed time is logged either
        /// way.
        /// </summary>
        protected static void InitThread()
        {
            DateTime start = DateTime.Now;
            try
            {
                _myInfo.app_version = Common.GetSoftVersion();
                _myInfo.app_ver = _myInfo.app_version;
                _myInfo.version = Common.GetSoftVersionInt();

                string lang = IniSetting.GetLanguage();
                if (!string.IsNullOrEmpty(lang))
                {
                    try
                    {
                        // If the configured language name is not a valid culture, or the lookup
                        // fails, the default LanguageInterface instance is used and the error is
                        // logged.
                        _myInfo.lang = ConvertLanguageName(LanguageInterface.Instance(new CultureInfo(lang)).CurrentLanguage.LangName);
                    }
                    catch (Exception ex)
                    {
                        _myInfo.lang = ConvertLanguageName(LanguageInterface.Instance().CurrentLanguage.LangName);
                        Common.LogException(ex.ToString(), "InitThread 001");
                    }
                }
                else
                {
                    _myInfo.lang = ConvertLanguageName(LanguageInterface.Instance().CurrentLanguage.LangName);
                }
                _myInfo.unique_id = GetUniqueID();
                _myInfo.device_type = ((int)DeviceType).ToString();
                _myInfo.local_ip = Common.GetIPAddress();
                _myInfo.name = Common.GetComputerName();
                _myInfo.mac = Common.GetMacAddress();
                // Fixed values rather than values read from the machine.
                _myInfo.manu = "AMD";
                _myInfo.os = "Windows";
                _myInfo.os_version = OSHelper.OSType.ToString();
                _myInfo.os_type = Common.GetOsType();
                _myInfo.channel = Common.GetChannelID();
                _myInfo.model = _myInfo.os_type;// 型号暂时先传系统类型
                _myInfo.mode_type = ((int)ModeType).ToString();//个人版传1
                // Takes the current region's name, such as "US", and may be overwritten later by
                // SetUser.
                _myInfo.country = RegionInfo.CurrentRegion.Name;
            }
            catch (Exception e)
            {
                Common.LogException(e.ToString(), "InitThread 002");
            }
            finally
            {
                MyLog.Log(string.Format("InitThread over use time :{0}", (DateTime.Now.Subtract(start).TotalSeconds.ToString("f2"))));
            }
        }
        /// <summary>
        /// Maps six names case-insensitively to culture-style codes and passes any other name
        /// through in lower case. For example, "Japanese" becomes "ja-jp" and "English" becomes
        /// "english". Null or empty input gives an empty string.
        /// </summary>
        public static string ConvertLanguageName(string strPCLanguageName)
        {
            if (string.IsNullOrEmpty(strPCLanguageName))
                return string.Empty;
            string strLanguageName = strPCLanguageName;
            if (strPCLanguageName.Equals("schinese", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "zh-chs";
            }
            else if (strPCLanguageName.Equals("japanese", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "ja-jp";
            }
            else if (strPCLanguageName.Equals("french", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "fr-fr";
            }
            else if (strPCLanguageName.Equals("german", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "de-de";
            }
            else if (strPCLanguageName.Equals("spanish", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "es-es";
            }
            else if (strPCLanguageName.Equals("italian", StringComparison.InvariantCultureIgnoreCase))
            {
                strLanguageName = "it-it";
            }
            return strLanguageName.ToLower();
        }
        /// <summary>
        /// 获取字典通用头
        /// </summary>
        public static Dictionary<object, object> GetAppBaseData()
        {
            // The whole Current object is serialized and read back as AppBaseInfo, giving a copy
            // with only base-level members before it becomes a dictionary. Current itself is not
            // changed.
            string jsonInfo = MyJson.SerializeToJsonString(Current);
            AppBaseInfo push = MyJson.DeserializeFromJsonString<AppBaseInfo>(jsonInfo);
            var dict = MyJson.SerializeToDictionary(push);
            return dict;
        }

        /// <summary>
        /// 获取字典通用头
        /// </summary>
        public static Dictionary<object, object> GetAppDetailData()
        {
            string jsonInfo = MyJson.SerializeToJsonString(Current);
            // Same round trip as GetAppBaseData but at the detail level. ts is re-read during
            // serialization, so it reflects the time of this call.
            AppDetailInfo push = MyJson.DeserializeFromJsonString<AppDetailInfo>(jsonInfo);
            var dict = MyJson.SerializeToDictionary(push);
            return dict;
        }
        /// <summary>
        /// 获取通用头
        /// </summary>
        public static Dictionary<object, object> GetAppUserData(RunType runType = RunType.AirDroidBusiness)
        {
            // For AirDroid the token moves under the key "token", and utoken, mode_type and jq are
            // removed. Every other RunType keeps the full user-level dictionary.
            string jsonInfo = MyJson.SerializeToJsonString(Current);
            AppUserInfo push = MyJson.DeserializeFromJsonString<AppUserInfo>(jsonInfo);
            var dict = MyJson.SerializeToDictionary(push);
            if (runType == RunType.AirDroid)
            {
                dict["token"] = Current.utoken;
                dict.Remove("utoken");
                dict.Remove("mode_type");
                dict.Remove("jq");
            }
            return dict;
        }
        #endregion
    }
}
