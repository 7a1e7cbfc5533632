/*
 * Holds process-wide user and session state in static members and builds the shared pieces of
 * server requests: base app parameters, an AES-encrypted hex token blob, and push keys.
 * GetDataString and GetDataByType wrap ServerTool requests with one automatic retry. When the
 * response code is 40002, OnRefreshToken fetches a new token through GetUserToken and writes it
 * into the caller's parameter dictionaries before the second request. Token refresh only happens
 * after CanRefreshToken has been set to true. GetLB and its four wrappers ask a load-balancing
 * endpoint for a node, using GetPushKey to name the push channel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using System.Net.Sockets;
using quameVik.CoreModule;

namespace quameVik.Android
{
    public partial class UserBase
    {
        public static EventHandler LoginCallback;

        public static EventHandler LogoutCallback;

        /// <summary>
        /// Runs on the first access to any static member of UserBase, so that first touch also runs
        /// MySystem.Init and MyApp.Init. Every string property starts as an empty string rather
        /// than null, so reads before SetUser need no null check.
        /// </summary>
        static UserBase()
        {
            _runType = RunType.AirDroidCast;
            Account = string.Empty;
            Pwd = string.Empty;
            UToken = string.Empty;
            UID = string.Empty;
            NickName = string.Empty;
            Session = string.Empty;
            DeviceID = string.Empty;
            AccountType = AirAccountType.None;
            // Both arrays are allocated with 8 bytes here; nothing else in this class assigns
            // them.
            UserKey = new byte[8];
            UserIV = new byte[8];
            NeedReload = true;
            // Starts false, so OnRefreshToken returns at once and the retry loops stop after the
            // first 40002 response until some caller turns this on.
            CanRefreshToken = false;
            MySystem.Init();
            MyApp.Init(AES.ABKey);
        }
        private static RunType _runType;
        /// <summary>
        /// 设置运行类型
        /// </summary>
        public static RunType RunType
        {
            get { return UserBase._runType; }
            set { UserBase._runType = value; }
        }

        private static string _account;
        public static string Account
        {
            get { return _account; }
            set { _account = value; }
        }
        private static string _pwd;
        public static string Pwd
        {
            get { return _pwd; }
            set { _pwd = value; }
        }
        private static string _uToken;
        public static string UToken
        {
            get { return _uToken; }
            set { _uToken = value; }
        }
        private static string _uid;
        public static string UID
        {
            get { return _uid; }
            set { _uid = value; }
        }
        private static string _nickName;
        public static string NickName
        {
            get { return _nickName; }
            set { _nickName = value; }
        }
        private static string _session;
        public static string Session
        {
            get { return UserBase._session; }
            set { UserBase._session = value; }
        }
        private static string _deviceID;
        public static string DeviceID
        {
            get { return UserBase._deviceID; }
            set { UserBase._deviceID = value; }
        }
        private static AirAccountType _accountType;
        public static AirAccountType AccountType
        {
            get { return UserBase._accountType; }
            set { UserBase._accountType = value; }
        }
        private static byte[] _userKey;
        protected static byte[] UserKey
        {
            get { return UserBase._userKey; }
            set { UserBase._userKey = value; }
        }
        private static byte[] _userIV;
        protected static byte[] UserIV
        {
            get { return UserBase._userIV; }
            set { UserBase._userIV = value; }
        }
        private static bool _needReload;
        public static bool NeedReload
        {
            get { return UserBase._needReload; }
            set { UserBase._needReload = value; }
        }
        private static bool _canRefreshToken;
        /// <summary>
        /// Gates OnRefreshToken; while it is false, a 40002 response is returned to the caller
        /// unchanged.
        /// </summary>
        public static bool CanRefreshToken
        {
            get { return UserBase._canRefreshToken; }
            set { UserBase._canRefreshToken = value; }
        }
        /// <summary>
        /// 只需要写在相应平台的内部日志
        /// </summary>
        /// <param name="msg"></param>
        public static void LogNet(string msg)
        {
            // Writes through MyLog with the "NET" tag, so network messages land in the same log
            // file under their own category.
            MyLog.LogFile(msg, "NET");
        }
        /// <summary>
        /// Overwrites only these six values; Pwd, UToken, NeedReload and the key material keep
        /// whatever they held before.
        /// </summary>
        public static void SetUser(string account, string uid, string session, string deviceID, string nickName, AirAccountType accountType = AirAccountType.None)
        {
            Account = account;
            UID = uid;
            DeviceID = deviceID;
            Session = session;
            NickName = nickName;
            AccountType = accountType;
        }


        /// <summary>
        /// Serializes the three values as a JSON object and returns it AES-encrypted as a hex
        /// string, using the same constant for both key and IV.
        /// </summary>
        public static string CreateJQ(string utoken, string account_id, string mode_type)
        {
            Dictionary<object, object> dictPost = new Dictionary<object, object>();
            dictPost.Add("utoken", utoken);
            dictPost.Add("account_id", account_id);
            dictPost.Add("mode_type", mode_type);
            string strPost = MyJson.SerializeToJsonString(dictPost, true);
            // The key choice reads Folder.AppType, not this class's RunType property; the local
            // variable merely shadows that property's name.
            RunType RunType = Folder.AppType;
            // Matches on a substring of the enum's name, so any run type whose name contains the
            // AirDroidCloud constant uses PKey; every other type uses ABKey.
            if (RunType.ToString().Contains(UserBase.AirDroidCloud))
                return AES.EncryptToHexString(strPost, AES.PKey, AES.PKey);
            else
                return AES.EncryptToHexString(strPost, AES.ABKey, AES.ABKey);
        }

        /// <summary>
        /// 获取应用通用数据
        /// 各类主要客户端使用，后续应有主体传值
        /// </summary>
        public static Dictionary<object, object> GetAppBaseData(bool isRS = false)
        {
            // Builds a new dictionary on each call, so callers can add keys freely without
            // affecting other requests. version_code and app_version_int carry the same integer
            // version. isRS switches only the device_type value.
            Dictionary<object, object> dictUrlExt = new Dictionary<object, object>();
            dictUrlExt.Add(ServerArg.version_code, Common.GetSoftVersionInt());
            dictUrlExt.Add(ServerArg.app_version_int, Common.GetSoftVersionInt());
            dictUrlExt.Add(ServerArg.app_version, Common.GetSoftVersion());
            dictUrlExt.Add(ServerArg.lan, LanguageInterface.Instance().CurrentLanguage.LangName);
            dictUrlExt.Add(ServerArg.device_type, isRS ? AirSetting.RS_PC_DEVICE_TYPE : AirSetting.PC_DEVICE_TYPE );
            return dictUrlExt;

        }

        /// <summary>
        /// 创建扩展信息，url、加密key
        /// 各类主要客户端使用，后续应有主体传值
        /// </summary>
        public static Dictionary<object, object> CreateExtendUrl(bool isRS = false)
        {
            // Returns just the base app data, with no token blob or account id.
            return GetAppBaseData(isRS);
        }

        /// <summary>
        /// Adds the encrypted token blob and a plain account_id on top of the base data.
        /// Dictionary.Add throws if either key is already present in the base data.
        /// </summary>
        public static Dictionary<object, object> CreateExtendUrl(string utoken, string account_id, string mode_type, bool isRS = false)
        {
            Dictionary<object, object> dictUrlExt = GetAppBaseData(isRS);
            dictUrlExt.Add(UserBase.__WTE, CreateJQ(utoken, account_id, mode_type));
            dictUrlExt.Add("account_id", account_id);
            return dictUrlExt;
        }

        /// <summary>
        /// Same shape as the string overload, but it takes token, id and mode from the AirUser,
        /// stores the blob under Q5, and always uses the non-RS device type.
        /// </summary>
        public static Dictionary<object, object> CreateExtendUrl(AirUser user)
        {
            Dictionary<object, object> dictUrlExt = GetAppBaseData(false);
            dictUrlExt.Add(UserBase.Q5, CreateJQ(user.JwtToken, user.ID, user.ModeType));
            dictUrlExt.Add("account_id", user.ID);
            return dictUrlExt;
        }

        /// <summary>
        /// Returns null when jwt is null, lacks a refresh URL or refresh token, or when the server
        /// call returns null. Otherwise it returns the server's code and messages, with Data
        /// holding the JwtInfo.
        /// </summary>
        public static ServerArgs<JwtInfo> GetUserToken(JwtInfo jwt)
        {
            ServerArgs<JwtInfo> argJwt = null;
            if (jwt != null && !string.IsNullOrEmpty(jwt.RefreshUrl) && !string.IsNullOrEmpty(jwt.urefresh_token))
            {
                string url = ClassExtend.GetAbsoluteUrl(jwt.RefreshUrl);
                // A refresh URL whose host contains RS_Host gets the RS device type in the base
                // parameters.
                var isRS = new Uri(url).Host.Contains(UserBase.RS_Host);
                Dictionary<object, object> dictPost = new Dictionary<object, object>();
                dictPost.Add(UserBase.PX, jwt.urefresh_token);
                dictPost.Add(ServerArg.mode_type, jwt.ModType);
                dictPost.Add(ServerArg.account_id, AirSetting.AccountID);
                var url2 = ServerTool.CreateUrl(url, dictPost);
                Dictionary<object, object> dictUrlExt = GetAppBaseData(isRS);
                // Sent with no key and DesVersion.v0, and called on ServerTool directly rather
                // than through this class's retry wrappers, so a failing refresh cannot trigger
                // another refresh.
                ServerArgs<string> argJsonString = ServerTool.GetDataFromServer<string>(url2, arrKey: null, desVersion: DesVersion.v0, dictUrlExt: dictUrlExt);
                // Only code 1 with a non-empty payload counts as success; only then is the JSON
                // merged via the deserializer and SaveToken called.
                if (argJsonString != null && argJsonString.Code == 1 && !string.IsNullOrEmpty(argJsonString.Data))
                {
                    jwt = MyJson.DeserializeFromJsonString<JwtInfo>(argJsonString.Data, jwt);
                    jwt.SaveToken();
                }
                // A non-1 code is still wrapped and returned, with Data set to the JwtInfo that
                // was passed in, so callers must check Code.
                if (argJsonString != null)
                    argJwt = new ServerArgs<JwtInfo>() { Code = argJsonString.Code, Msg = argJsonString.Msg, Message = argJsonString.Message, Data = jwt };
            }
            return argJwt;
        }

        /// <summary>
        /// Fills the TokenArgs the retry loops read: Result tells them whether to retry, and Token
        /// is the value to write into their parameters.
        /// </summary>
        protected static void OnRefreshToken(object sender, TokenArgs e)
        {
            // When refreshing is disabled, the method returns before touching e, so Result keeps
            // whatever value TokenArgs starts with.
            if (!CanRefreshToken)
                return;
            bool flag = false;
            // The failing request's host picks which stored JWT to refresh. An empty Url falls
            // back to the non-RS BizJwtInfo.
            var isRS = !string.IsNullOrEmpty(e.Url) ? new Uri(e.Url).Host.Contains(UserBase.RS_Host) : false;
            var jwt = !isRS ? AirSocket.Instance.User.Jwt.BizJwtInfo : AirSocket.Instance.User.Jwt.RsJwtInfo;
            var argJwt = UserBase.GetUserToken(jwt);
            // The new token is read from the local jwt instance that was handed to GetUserToken,
            // after a response with code 1.
            if (argJwt != null && argJwt.Code == 1)
            {
                e.Token = jwt.utoken;
                flag = true;
            }
            e.Result = flag;
        }

        /// <summary>
        /// 从服务器获取字符串,带解密功能
        /// </summary>
        public static string GetDataString(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string strLog = string.Empty;
            return GetDataString(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }
        /// <summary>
        /// Sends at most two requests. If the parsed response carries code 40002 and a refresh
        /// succeeds, the token is replaced and the same request is sent once more. Returns the last
        /// response string, with the prefix stripped, or an empty result if the retry returned
        /// nothing.
        /// </summary>
        public static string GetDataString(string url, ref string strLog, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            // Unlike GetDataByType, a missing URL dictionary here is replaced with the base app
            // data from CreateExtendUrl.
            if (dictUrlExt == null)
            {
                dictUrlExt = UserBase.CreateExtendUrl();
            }
            // Ensures the refresh-and-retry path runs at most once per call, even if the retried
            // request answers 40002 again.
            var hasReturn = false;//判断是否重新获取jwt中

            string result = "";
            while (true)
            {
                result = ServerTool.GetDataString(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
                if (string.IsNullOrEmpty(result))
                    break;
                const string strBase64 = "6IsMYX5";
                // For a response wrapped as prefix, body, "###", tail, keep only the body. For
                // example, prefix + "{...}" + "###x" yields "{...}". Without "###", the text is
                // left as is and the parse below will usually stop the loop.
                if (result.StartsWith(strBase64))
                {
                    int i = result.LastIndexOf("###");
                    if (i > 0)
                        result = result.Substring(strBase64.Length, i - strBase64.Length);
                }
                var obj = MyJson.ConvertFromJsonString(result);
                // Non-JSON or non-object responses are returned as they are, with no retry.
                if (obj == null || obj is Dictionary<object, object> == false)
                    break;
                // Reads "code" first and falls back to "error_code". If neither is present, -1
                // means no retry.
                var code = -1L;
                var dict = obj as Dictionary<object, object>;
                if (dict.ContainsKey(ServerArg.code))
                {
                    code = Common.GetLong(dict[ServerArg.code].ToString());
                }
                else if (dict.ContainsKey(ServerArg.error_code))
                {
                    code = Common.GetLong(dict[ServerArg.error_code].ToString());
                }
                if (code != 40002L || hasReturn)
                {
                    break;
                }
                hasReturn = true;
                TokenArgs args = new TokenArgs() { Url = url };
                OnRefreshToken(null, args);
                if (!args.Result)
                {
                    break;
                }
                else
                {
                    // A fresh token only replaces an existing utoken entry; dictionaries without
                    // that key are left unchanged. Because these dictionaries are the caller's own
                    // objects, the caller sees the new token after the call.
                    string tokenKey = ServerArg.utoken;//token的参数key
                    if (objPost != null && objPost is Dictionary<object, object>)
                    {
                        Dictionary<object, object> dictObj = objPost as Dictionary<object, object>;
                        if (dictObj.ContainsKey(tokenKey))
                        {
                            dictObj[tokenKey] = args.Token;
                        }
                    }
                    if ((dictPostExt != null && dictPostExt.ContainsKey(tokenKey)))
                    {
                        dictPostExt[tokenKey] = args.Token;
                    }
                    if (dictUrlExt != null)
                    {
                        if (dictUrlExt.ContainsKey(tokenKey))
                        {
                            dictUrlExt[tokenKey] = args.Token;
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// 自动解析指定类型的结果，返回出来
        /// Type必须为可序列的类型,依据ServerArgs的Code和Message值自动判断是否获取失败
        /// 自动带有Token失效时的刷新逻辑
        /// </summary>
        public static T GetDataByType<T>(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string strLog = string.Empty;
            return GetDataByType<T>(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }
        /// <summary>
        /// Same one-retry flow as GetDataString, but the body is parsed into a JsonObject, decoded
        /// with arrKey and desVersion, and deserialized into T. A retry is only possible when T
        /// derives from ServerArgs.
        /// </summary>
        public static T GetDataByType<T>(string url, ref string strLog, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            T result = default(T);
            // An empty dictionary here, so no base app data is added unless the caller supplies
            // it.
            if (dictUrlExt == null)
            {
                dictUrlExt = new Dictionary<object, object>();
            }
            var hasReturn = false;//判断是否重新获取jwt中
            while (true)
            {
                string str = ServerTool.GetDataString(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
                // If the retried request comes back empty, the loop ends and the result from the
                // first response is returned, not default(T).
                if (string.IsNullOrEmpty(str))
                    break;
                const string strBase64 = "6IsMYX5";
                if (str.StartsWith(strBase64))
                {
                    int i = str.LastIndexOf("###");
                    if (i > 0)
                        str = str.Substring(strBase64.Length, i - strBase64.Length);
                }
                var obj = JsonParser.ParseJson(str);
                if (obj == null || obj is JsonObject == false)
                    break;
                JsonObject jo = obj as JsonObject;
                // An empty JSON object also stops the loop, leaving result as default(T) on the
                // first pass.
                if (jo == null || jo.Count == 0)
                    break;
                // Decoding happens before deserializing, so T describes the decrypted payload.
                jo = ServerTool.GetDecodeData(jo, arrKey, desVersion);
                result = MyJson.DeserializeFromObject<T>(jo);
                // IsSubclassOf is false for ServerArgs itself, so only derived types such as
                // ServerArgs<X> can take part in the token retry.
                if (result == null || typeof(T).IsSubclassOf(typeof(ServerArgs)) == false)
                    break;
                ServerArgs args = result as ServerArgs;
                if (args == null)
                    break;
                // A code other than 40002, or a second 40002 after one refresh, returns the
                // deserialized result as it is.
                if (args.Code != 40002 || hasReturn)
                {
                    break;
                }
                hasReturn = true;
                TokenArgs obTokenArgs = new TokenArgs { Url = url };
                OnRefreshToken(null, obTokenArgs);
                if (!obTokenArgs.Result)
                {
                    break;
                }
                else
                {
                    // Same in-place token replacement as in GetDataString; only keys that already
                    // exist are updated.
                    string tokenKey = ServerArg.utoken;//token的参数key
                    if (objPost != null && objPost is Dictionary<object, object>)
                    {
                        Dictionary<object, object> dictObj = objPost as Dictionary<object, object>;
                        if (dictObj.ContainsKey(tokenKey))
                        {
                            dictObj[tokenKey] = obTokenArgs.Token;
                        }
                    }
                    if ((dictPostExt != null && dictPostExt.ContainsKey(tokenKey)))
                    {
                        dictPostExt[tokenKey] = obTokenArgs.Token;
                    }
                    if (dictUrlExt != null)
                    {
                        if (dictUrlExt.ContainsKey(tokenKey))
                        {
                            dictUrlExt[tokenKey] = obTokenArgs.Token;
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// 自动解析指定类型的结果，返回出来
        /// Type必须为ServerAgrs类型
        /// 自动带有Token失效时的刷新逻辑
        /// </summary>
        public static ServerArgs<T> GetDataFromServer<T>(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string strLog = string.Empty;
            return GetDataFromServer<T>(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }
        public static ServerArgs<T> GetDataFromServer<T>(string url, ref string strLog, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2, Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            // Simply fixes T to ServerArgs<T>, which always derives from ServerArgs, so the 40002
            // refresh path applies.
            return GetDataByType<ServerArgs<T>>(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }
        /// <summary>
        /// 获取推送类型标识符
        /// </summary>
        public static string GetPushType(skDeviceType deviceType)
        {
            // Passes an empty id, so the result comes from the fallback tails and the unique_id.
            // The first '-' part is kept; for ClientWindows outside test mode that is "20001901".
            var type = GetPushKey(deviceType, "").Split('-')[0];
            return type;
        }
        /// <summary>
        /// A fixed string mixed into both MD5 rounds of GetPushToken.
        /// </summary>
        public static string Salt
        {
            get
            {
                return "aircast_simple_dd";
            }
        }

        /// <summary>
        /// Produces MD5(Salt + MD5(pushKey + Salt)) as a hex string; the same push key always gives
        /// the same token.
        /// </summary>
        public static string GetPushToken(string pushKey)
        {
            var hex = Common.GetMd5Hex(pushKey + UserBase.Salt);
            hex = Common.GetMd5Hex(UserBase.Salt + hex);
            return hex;
        }

        /// <summary>
        /// Builds "&lt;prefix&gt;&lt;tail&gt;-&lt;id&gt;", where the prefix is "20000" in test mode
        /// and "20001" otherwise. For example, ClientWindows with id "abc" outside test mode gives
        /// "20001100-abc".
        /// </summary>
        public static string GetPushKey(skDeviceType type, string deviceIdOrAccountId)
        {
            // Device types not listed in the switch keep this default tail of 803.
            var typeTail = 803;//最后三位
            switch (type)
            {
                case skDeviceType.ClientWindows:
                    // Several types pick a different tail depending on whether an id was supplied:
                    // 100 with an id, 901 without.
                    typeTail = !string.IsNullOrEmpty(deviceIdOrAccountId) ? 100 : 901;
                    break;
                case skDeviceType.ClientMac:
                    typeTail = !string.IsNullOrEmpty(deviceIdOrAccountId) ? 200 : 903;
                    break;
                case skDeviceType.AirMirror:
                   // AirMirror shares tail 200 with ClientMac when an id is given, but has its own
                   // 904 without one.
                   typeTail = !string.IsNullOrEmpty(deviceIdOrAccountId) ? 200 : 904;
                    break;
                case skDeviceType.AirMirrorWriteHex:
                    typeTail = 300;
                    break;
                case skDeviceType.Plugin:
                    typeTail = !string.IsNullOrEmpty(deviceIdOrAccountId) ? 400 : 902;
                    break;
                case skDeviceType.HearSun:
                    typeTail = 302;
                    break;
                case skDeviceType.Marketing:
                    typeTail = 210;
                    break;
                case skDeviceType.ClientMobile:
                case skDeviceType.unkown202021081261:
                    typeTail = 801;
                    break;
                case skDeviceType.HW_TV:
                case skDeviceType.client_unkown202103153:
                    typeTail = 802;
                    break;
                case skDeviceType.AirDroidCast:
                case skDeviceType.AirServer:
                    typeTail = 803;
                    break;
                case skDeviceType.Sunboxnosoft:
                    typeTail = 804;
                    break;
                case skDeviceType.AppIe:
                    typeTail = 805;
                    break;
                case skDeviceType.HW_Go:
                    typeTail = 701;
                    break;
                case skDeviceType.HW_Box:
                    typeTail = 702;
                    break;
                case skDeviceType.OEM_Go:
                case skDeviceType.OEM_Go2:
                case skDeviceType.OEM_Go3:
                    typeTail = 601;
                    break;
                case skDeviceType.OEM_Box:
                case skDeviceType.OEM_Box2:
                case skDeviceType.OEM_Box3:
                    typeTail = 602;
                    break;
                case skDeviceType.OEM_TV:
                case skDeviceType.OEM_TVPro:
                case skDeviceType.OEM_TV2:
                case skDeviceType.OEM_TVPro2:
                case skDeviceType.OEM_TV3:
                case skDeviceType.OEM_TVPro3:
                    typeTail = 603;
                    break;
                case skDeviceType.HW_bj060:
                    typeTail = 711;
                    break;
                case skDeviceType.HW_go053:
                    typeTail = 712;
                    break;
                case skDeviceType.HW_portable007:
                case skDeviceType.HW_portable008:
                    typeTail = 713;
                    break;
                case skDeviceType.HW_T8K:
                    typeTail = 715;
                    break;
                case skDeviceType.HW_T9K:
                    typeTail = 716;
                    break;
                case skDeviceType.HW_go008:
                    typeTail = 731;
                    break;
                case skDeviceType.HW_go007:
                    typeTail = 732;
                    break;
                case skDeviceType.HW_go372:
                    typeTail = 733;
                    break;
                case skDeviceType.HW_go703:
                    typeTail = 735;
                    break;
                case skDeviceType.HW_go701:
                    typeTail = 736;
                    break;
                case skDeviceType.HW_go702:
                    typeTail = 737;
                    break;
            }
            // The fallback id is used only after the tail has been chosen, so an empty argument
            // still selects the no-id tails above.
            if (string.IsNullOrEmpty(deviceIdOrAccountId))
            {
                deviceIdOrAccountId = MyApp.Current.unique_id;
            }
            // Three-digit tails plus the five-character prefix give an eight-character type part,
            // which GetPushType recovers by splitting on '-'.
            string key = string.Format("{0}{1}-{2}", MyLog.IsTestMode ? "20000" : "20001", typeTail, deviceIdOrAccountId);
            return key;
        }

        /// <summary>
        /// 获取负载均衡节点
        /// </summary>
        public static skLbsInfo GetLB(skDeviceType deviceType, string deviceIdOrAccountId, lbsSide side, lbsStyle style)
        {
            // Returns null when the request fails or throws; exceptions are logged under "GetLB1"
            // and not rethrown.
            skLbsInfo result = null;
            try
            {
                Dictionary<object, object> dictPost = new Dictionary<object, object>();
                // The id is sent exactly as given, even when empty, whereas the push key in "uri"
                // substitutes the app's unique_id.
                dictPost.Add("uk", deviceIdOrAccountId);
                dictPost.Add("style", style.ToString());
                dictPost.Add("app_id", "100");
                dictPost.Add("side", side.ToString());
                // Only gopush requests carry a push-channel uri; data-style requests identify the
                // node by uk, style and side alone.
                if (style == lbsStyle.gopush)
                {
                    dictPost.Add("uri", GetPushKey(deviceType, deviceIdOrAccountId));
                }
                string url = ServerTool.CreateUrl(AirSetting.UrlPushLB, dictPost);
                // Calls ServerTool directly with a 15-second timeout, no key and DesVersion.v0, so
                // no token refresh or retry applies here.
                result = ServerTool.GetDataByType<skLbsInfo>(url, null, 15, null, DesVersion.v0);
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "GetLB1");
            }
            return result;
        }
        public static skLbsInfo GetLBForSubcribe(skDeviceType deviceType, string deviceIdOrAccountId)
        {
            // Subscriber side of the push channel: side sub, style gopush.
            return GetLB(deviceType, deviceIdOrAccountId, lbsSide.sub, lbsStyle.gopush);
        }
        public static skLbsInfo GetLBForPublish(skDeviceType deviceType, string deviceIdOrAccountId)
        {
            // Publisher side of the push channel: side pub, style gopush.
            return GetLB(deviceType, deviceIdOrAccountId, lbsSide.pub, lbsStyle.gopush);
        }
        public static skLbsInfo GetLBForClient(skDeviceType deviceType, string deviceIdOrAccountId)
        {
            // Data node for the web side; no push-key uri is added.
            return GetLB(deviceType, deviceIdOrAccountId, lbsSide.web, lbsStyle.data);
        }
        public static skLbsInfo GetLBForTarget(skDeviceType deviceType, string deviceIdOrAccountId)
        {
            // Data node for the phone side; no push-key uri is added.
            return GetLB(deviceType, deviceIdOrAccountId, lbsSide.phone, lbsStyle.data);
        } 
    }
}
