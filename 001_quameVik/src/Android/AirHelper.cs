/*
 * Static helpers for a desktop client of a web API and of Android devices. Login, AutoLogin and
 * WakeupPhone send a form body through GetData to RequestRawStream, which sends it over HTTP,
 * unzips gzip replies and refills the cookie dictionary from Set-Cookie. HandleSpecialRequest then
 * checks the result field, parses the JSON and sets the error flags; Register calls these two
 * directly. Login bodies carry a fingerprint from the C: volume's serial and storage descriptor.
 * Static state is a per-account cookie table, an IME list filled once by the static constructor,
 * and a held lock-file stream.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using System.Net;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Management;
using System.ServiceProcess;
using System.Net.Security;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Reflection;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.AccessControl;
using System.Drawing;
using System.Drawing.Imaging;
using Microsoft.Win32.SafeHandles;
using System.Collections.Generic;
using System.Threading;
using System.Web;
using System.Net.Cache;
using InTheHand.Net;
using InTheHand.Net.Bluetooth;
using QRCoder;

using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public partial class AirHelper
    {
        /// <summary>
        /// Only the volume serial number is read through this import: GetUniqueID passes null
        /// buffers with zero sizes, so the name and file-system buffers are not filled.
        /// </summary>
        [DllImport("Kernel32.dll", CharSet = CharSet.Auto)]
        static extern bool GetVolumeInformation(string RootPathName, string VolumeNameBuffer, int VolumeNameSize, ref int VolumeSerialNumber, int MaximumComponentLength, int FileSystemFlags, string FileSystemNameBuffer, int nFileSystemNameSize);

        /// <summary>
        /// Used by GetDiskSN to open the C: volume as a device. The SafeFileHandle return lets
        /// IsInvalid report a failed open instead of a raw invalid handle value.
        /// </summary>
        [DllImport("Kernel32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        static extern SafeFileHandle CreateFile(string lpFileName, FileSystemRights dwDesiredAccess, System.IO.FileShare dwShareMode, IntPtr SecurityAttributes_MustBeZero, System.IO.FileMode dwCreationDisposition, System.IO.FileOptions dwFlagsAndAttributes, IntPtr hTemplateFile);

        /// <summary>
        /// Sends a control code with an input buffer and fills the output buffer. GetDiskSN encodes
        /// its whole output buffer, whatever byte count comes back.
        /// </summary>
        [DllImport("Kernel32.dll", SetLastError = true)]
        static extern bool DeviceIoControl(SafeFileHandle hDevice, uint dwIoControlCode, byte[] lpInBuffer, int nInBufferSize, [Out] byte[] lpOutBuffer, int nOutBufferSize, out int lpBytesReturned, IntPtr lpOverlapped);
        /// <summary>
        /// Cookie table keyed by account ID, each entry mapping cookie name to value.
        /// GetCookiesByAccount hands out the stored inner dictionaries themselves.
        /// </summary>
        static Dictionary<string, Dictionary<string, string>> dictCookies = new Dictionary<string, Dictionary<string, string>>();
        /// <summary>
        /// Input-method package names accepted by InputMethodSwitch. The static constructor fills
        /// it once, and lookups are exact, case-sensitive matches against the trimmed package name.
        /// </summary>
        static List<string> lstIMEPackage = new List<string>();
        static string httpURL = string.Empty;
        static string strRetKey = string.Empty;
        static int intX = -1;
        static int intY = -1;
        static int intZ = -1;
        static string strCache;
        /// <summary>
        /// Public counter that starts at 1. It is independent of the cursorShown flag behind
        /// CursorShown, so changing one does not change the other.
        /// </summary>
        public static int CursorShownCount = 1;
        static bool cursorShown = true;

        /// <summary>
        /// Read from AirSetting on every access rather than cached, so each API call uses whatever
        /// base URL AirSetting returns at that moment. Paths such as /api/login are appended to it
        /// directly.
        /// </summary>
        public static string HostUrlLB { get { return AirSetting.GetWebApiBaseUrl(); } }

        /// <summary>
        /// The runtime runs this once, before the first use of any static member, so lstIMEPackage
        /// is complete by the time InputMethodSwitch reads it.
        /// </summary>
        static AirHelper()
        {

            lstIMEPackage.Add("com.fluentinput");
            lstIMEPackage.Add("com.sampledev.onpc");
            lstIMEPackage.Add("com.android.im.plugin");
            lstIMEPackage.Add("com.android.inputmethod.latin");
            lstIMEPackage.Add("com.htc.android.softkeyboard");
            lstIMEPackage.Add("com.android.htcime");
            lstIMEPackage.Add("com.android.inputmethod.samplesoftkeyboard");
            lstIMEPackage.Add("com.android.inputmethod.zhuyin");
            lstIMEPackage.Add("com.android.htcime.htcime_secime");
            lstIMEPackage.Add("com.android.htcime.htcime_tw");
            lstIMEPackage.Add("com.android.inputmethod.swedish");
            lstIMEPackage.Add("com.panli.android.tinyime");
            lstIMEPackage.Add("com.google.android.inputmethod.latin");
            lstIMEPackage.Add("com.sohu.inputmethod.sogou");
            lstIMEPackage.Add("com.android.zhuyinzm");
            lstIMEPackage.Add("com.android.deutsch");
            lstIMEPackage.Add("com.companionlink.clear");
            lstIMEPackage.Add("com.android.inputmethod.android23ime");
            lstIMEPackage.Add("com.android.inputmethod.candide.tablet");
            lstIMEPackage.Add("com.android.companion");
            lstIMEPackage.Add("KMIME");
            lstIMEPackage.Add("com.fxivanity.jamos");
            lstIMEPackage.Add("com.xwh.myknowledge");
            lstIMEPackage.Add("com.multispace.ime");
            lstIMEPackage.Add("com.google.android.googlequicksearchbox");
            lstIMEPackage.Add("com.moxiu.takejiannei");
            lstIMEPackage.Add("com.appcrafter.android.input.simpleime");
        }
        /// <summary>
        /// 获取一个账户的所有cookies
        /// 根据账户ID
        /// </summary>
        /// <param name="acctID"></param>
        /// <returns></returns>
        /// 
        public static Dictionary<string, string> GetCookiesByAccount(string acctID)
        {
            // A null acctID makes ContainsKey throw ArgumentNullException, as Dictionary does for
            // null keys.
            if (dictCookies.ContainsKey(acctID))
            {
                // The stored dictionary itself is returned, so edits by the caller are seen by
                // every later caller for the same account.
                return dictCookies[acctID];
            }
            else
            {
                // The empty dictionary is not added to dictCookies, so anything a caller puts into
                // it is lost after the call.
                return new Dictionary<string, string>();
            }
        }
        /// <summary>
        /// 将一个字节流转成图片
        /// </summary>
        /// <param name="strValue">要处理的字节流 （Base64编码）</param>
        /// <returns>转换的image 如果失败 则返回null</returns>
        /// 
        public static Image ConvertToImage(String strValue)
        {
            return null;
        }

        /// <summary>
        /// Turns raw response text into a JsonObject and sets the flags on err. The reply counts as
        /// an error when either IsFromDeviceSuccess or IsStatSuccess fails. A reply that is not
        /// JSON, or that the parser rejects, is marked invalid with code -9999. The returned object
        /// is never null: each failure path returns the empty JsonObject created below.
        /// </summary>
        private static JsonObject HandleSpecialRequest(string strRet, AirServerRequestErrorArgs err)
        {
            if (!IsFromDeviceSuccess(strRet) || !IsStatSuccess(strRet))
            {
                err.IsError = true;
                // The code comes from the result field, or is 0 when that field can't be read.
                // GetServerApiErrMsg then receives it by reference and may change it.
                err.ErrCode = GetSererApiResultCode(strRet);
                AirJsonUtil.GetServerApiErrMsg(strRet, ref err.ErrCode);
            }
            else
            {
                err.IsError = false;
            }

            JsonObject obj = new JsonObject();

            // A reply wrapped as an array is unwrapped by dropping its first and last characters,
            // so [{...}] becomes {...}. Only a leading [ triggers this.
            if (strRet.StartsWith("["))
            {
                strRet = strRet.Substring(1);
                strRet = strRet.Substring(0, strRet.Length - 1);
            }

            // Code 7001 skips the IsJsonString test, so such a reply goes straight to the parser.
            // If the parser then throws, the catch below still marks it invalid with -9999.
            if (err.ErrCode != 7001)
            {
                if (!IsJsonString(strRet))
                {
                    err.IsError = true;
                    err.IsInvalidResponse = true;
                    err.ErrCode = -9999;

                    return obj;
                }
            }

            // Numbers in the reply are converted with Convert.ToDecimal, so integer and fractional
            // values both come back as decimal.
            obj.NumberParser = Convert.ToDecimal;

            try
            {
                DynamicJsonConverter.BuildJsonObject(strRet, obj);
            }
            catch
            {
                // Any exception from the parser, whatever its type, is reported the same way as a
                // non-JSON reply.
                err.IsError = true;
                err.ErrCode = -9999;
                err.IsInvalidResponse = true;

                return obj;
            }

            return obj;
        }

        /// <summary>
        /// 通用的HTTP GET协议导出，只能用于返回不需要验证错误码的接口
        /// 比如Gallery返回的是ios风格，无法验证 
        /// </summary>
        /// <param name="strQuery"></param>
        /// <param name="dictCookiesOut"></param>
        /// <returns></returns>
        private static JsonObject GetData(string url, ref Dictionary<string, string> dictCookiesOut)
        {
            string strRet;

            // No body is passed, so RequestRawStream sends a GET. The raw text and the error flags
            // go to locals the caller never sees.
            return GetData(url, ref dictCookiesOut, null, out strRet, new AirServerRequestErrorArgs() { });
        }

        public static JsonObject GetData(string url, ref Dictionary<string, string> dictCookiesOut, byte[] arrPost, out string strRet, AirServerRequestErrorArgs err)
        {
            // The same dictionary serves as input and output. RequestRawStream copies its entries
            // into the request's CookieContainer before it clears the dictionary. The old cookies
            // are therefore sent, and the dictionary is refilled from Set-Cookie only when the
            // reply has that header.
            return GetData(url, dictCookiesOut, ref dictCookiesOut, arrPost, out strRet, err);
        }

        private static JsonObject GetData(string url, Dictionary<string, string> dictCookiesIn)
        {
            string strRet;

            // Cookies from the reply land in this local dictionary and are dropped, so this
            // overload does not change the caller's dictCookiesIn.
            Dictionary<string, string> dictCookiesOut = new Dictionary<string, string>();

            return GetData(url, dictCookiesIn, ref dictCookiesOut, null, out strRet, new AirServerRequestErrorArgs());
        }

        private static JsonObject GetData(string url, Dictionary<string, string> dictCookiesIn, ref Dictionary<string, string> dictCookiesOut, byte[] arrPost, out string strRet, AirServerRequestErrorArgs err)
        {
            // strRet always receives the raw text. RequestRawStream returns an empty string and
            // sets err.IsError when the request throws.
            strRet = RequestRawStream(
                            url,
                            dictCookiesIn,
                            ref dictCookiesOut,
                            arrPost,
                            err
                        );

            // A request that failed (no answer) keeps its own error: there is nothing to read.
            if (err.IsError)
                return new JsonObject();

            // Reached only when the transport succeeded. HandleSpecialRequest can still mark err
            // as an error from the reply's content.
            return HandleSpecialRequest(strRet, err);
        }

        /// <summary>
        /// 修改注册字段：注册接口调整为“存在则直接返回成功” 
        /// AirDroid账户注册
        /// </summary>
        /// <param name="strAcc">邮箱账户名字</param>
        /// <param name="strPwd">密码</param>
        /// <param name="strNick">昵称</param>
        public static JsonObject Register(string acct, string pwd, string nick, string captcha, string captchaid)
        {

            // One empty dictionary is both the cookies to send and the cookies received. No cookie
            // is sent, and any Set-Cookie values are discarded with the local.
            Dictionary<string, string> cookie = new Dictionary<string, string>();

            // PostData never returns null, so the request is a POST. Both error-argument objects
            // are created inline, so the caller learns the outcome only from the returned
            // JsonObject.
            return HandleSpecialRequest(
                                RequestRawStream(
                                        AirSetting.GetServerSetting("https://www.account-service.example/auth/reg/?cappSrc=win/", @"url_register"),
                                        cookie,
                                        ref cookie,
                                        PostData(new Dictionary<string, string>()
                                        {
                                            
                                                {"An_name", nick},
                                                {"An_pass", pwd},
                                                {"An_passc", pwd},
                                                {"An_mail", acct},
                                                {"language", AirDictionary.CurrentLanguage},
                                                {"captchaid", captchaid},
                                                {"captcha", captcha},
                                                {"needemail", ""},
                                                {"source", ""},
                                                {"m", ""},
                                                {"isapp", "true"}, //用来区分回调之后是不是Windows App的
                                                {"from", "windows"},
                                                {"terms", "y"}
                                        }),
                                        new AirServerRequestErrorArgs()
                                    ),
                                new AirServerRequestErrorArgs()
                            );
        }

        /// <summary>
        /// 修改注册字段：注册接口调整为“存在则直接返回成功” 
        /// 第三方账户注册
        /// </summary>
        /// <param name="strAcc">邮箱账户名字</param>
        /// <param name="strPwd">密码</param>
        /// <param name="strNick">昵称</param>
        public static JsonObject ThirdPartyRegister(string acct, string pwd, string nick, string captcha, string captchaid)
        {
            // Delegates to the private overload with source ownerOauth. That overload also sets
            // needemail to 1 and omits the isapp, from and terms fields sent by the public
            // Register.
            return Register(acct, pwd, nick, captcha, captchaid, "ownerOauth");
        }

        /// <summary>
        /// 按注册来源注册账户
        /// </summary>
        /// <param name="source">注册来源</param>
        private static JsonObject Register(string acct, string pwd, string nick, string captcha, string captchaid, string source)
        {
            // Same request shape as the public Register, with three differences: the source comes
            // from the caller, needemail is 1, and the default URL has no trailing slash after the
            // query value.
            Dictionary<string, string> cookie = new Dictionary<string, string>();

            return HandleSpecialRequest(
                                RequestRawStream(
                                        AirSetting.GetServerSetting("https://www.account-service.example/auth/reg/?cappSrc=win", @"url_register"),
                                        cookie,
                                        ref cookie,
                                        PostData(new Dictionary<string, string>()
                                        {
                                            
                                                {"An_name", nick},
                                                {"An_pass", pwd},
                                                {"An_passc", pwd},
                                                {"An_mail", acct},
                                                {"language", AirDictionary.CurrentLanguage},
                                                {"captchaid", captchaid},
                                                {"captcha", captcha},
                                                {"needemail", "1"},
                                                {"source", source},
                                                {"m", ""}
                                        }),
                                        new AirServerRequestErrorArgs()
                                    ),
                                new AirServerRequestErrorArgs()
                            );
        }

        /// <summary>The form as a request body (name=value pairs, the values URL-encoded).</summary>
        private static byte[] PostData(Dictionary<string, string> form)
        {
            // Keys are inserted as they are, values are URL-encoded, and a null value becomes
            // empty. For example, An_name "a b" and m null give An_name=a+b&m= in UTF-8. Pairs
            // follow the dictionary's enumeration order.
            return Encoding.UTF8.GetBytes(string.Join("&", form.Select(kv => kv.Key + "=" + HttpUtility.UrlEncode(kv.Value ?? string.Empty))));
        }

        /// <summary>
        /// 登录
        /// </summary>
        /// <param name="acct"></param>
        /// <param name="pwd"></param>
        /// <param name="strRet"></param>
        /// <returns></returns>
        public static JsonObject Login(string acct, string pwd, out string strRet, AirServerRequestErrorArgs err)
        {
            //使用临时的cookies
            Dictionary<string, string> cookies = new Dictionary<string, string>();

            // The body comes from GetLoginReq. The cookie dictionary is a local, so any session
            // cookie set by the login reply is not kept. The caller reads the outcome from strRet,
            // err and the returned object.
            return GetData(
                    HostUrlLB + "/api/login",
                    ref cookies,
                    Encoding.UTF8.GetBytes(GetLoginReq(acct, pwd)),
                    out strRet,
                    err
                );
        }

        /// <summary>
        /// 登录请求参数
        /// A202版本开始使用新的登陆接口 添加了salt和secret安全验证
        /// </summary>
        /// <param name="acct"></param>
        /// <param name="pwd"></param>
        /// <returns>登录的请求参数</returns>
        public static string GetLoginReq(string acct, string pwd)
        {
            //设备唯一标识码（硬盘序列号的MD5值）
            string devicekey = GetMd5(GetDiskSN());

            //签名加密md5("uid="+AccountId+"&secret="+Secret+"&salt="+SALT")
            string strVerify = "uid=" + AirDictionary.CloudClientID + "&secret=" + AirDictionary.CloudSecret + "&salt=" + AirDictionary.CloudSalt;

            // MD5 of the uid, secret and salt string, as 32 lower-case hex characters from GetMd5.
            // Only this hash, not the secret itself, goes into the request body.
            string secretVerify = GetMd5(strVerify);

            // The account and password are URL-encoded, but mac and deviceKey are inserted raw as
            // hex text from GetUniqueID and GetMd5. When the volume serial can't be read,
            // GetUniqueID returns null, which concatenates as nothing and leaves mac empty.
            string strReq = "secret=" + secretVerify +
                                "&an=" + HttpUtility.UrlEncode(acct) +
                                "&ap=" + HttpUtility.UrlEncode(pwd) +
                                "&auto=1&osd=desktop" +
                                "&namespace=desktop&cappSrc=win" +
                                "&os=" + HttpUtility.UrlEncode(Environment.OSVersion.VersionString) +
                                "&mac=" + GetUniqueID() +
                                "&deviceKey=" + devicekey +
                                "&deviceName=" + HttpUtility.UrlEncode(System.Net.Dns.GetHostName() +
                                (Environment.UserName == null ? "" : "(" + Environment.UserName + ")")) +
                                "&version=" + GetOsVersion() +
                                "&net=";

            // The SupportLoginTwoFactor text is appended right after net=. The captcha id and
            // value follow without URL encoding.
            strReq += AirDictionary.SupportLoginTwoFactor + "&captchaId=" + AirDictionary.LoginCaptchaId + "&captcha=" + AirDictionary.LoginCaptcha;

            return strReq;
        }

        /// <summary>
        /// 处理账户自动登录，用于自动登录接口
        /// </summary>
        /// <param name="acct">账户名</param>
        /// <param name="strAutoToken">AUTOTOKEN</param>
        /// <param name="strRet">请求返回</param>
        /// <returns></returns>
        public static JsonObject AutoLogin(string acct, string strAutoToken, out string strRet, AirServerRequestErrorArgs err)
        {
            //使用临时的cookies
            Dictionary<string, string> cookies = new Dictionary<string, string>();

            //设备唯一标识码（硬盘序列号的MD5值）
            string devicekey = GetMd5(GetDiskSN());

            // Same device fields as GetLoginReq plus the auto-login token, with the account and
            // token both URL-encoded. There is no secret hash, and the cookies are again a
            // throwaway local.
            return GetData(HostUrlLB + "/api/account/auto_login",
                ref cookies,
                Encoding.UTF8.GetBytes(
                            "an=" + HttpUtility.UrlEncode(acct) +
                            "&auto_token=" + HttpUtility.UrlEncode(strAutoToken) +
                            "&osd=desktop" +
                            "&os=" + HttpUtility.UrlEncode(Environment.OSVersion.VersionString) +
                            "&cappSrc=win" +
                            "&version=" + GetOsVersion() +
                            "&mac=" + GetUniqueID() +
                            "&deviceName=" + HttpUtility.UrlEncode(System.Net.Dns.GetHostName() +
                                    (Environment.UserName == null ? "" : "(" + Environment.UserName + ")")) +
                            "&deviceKey=" + devicekey),
                out strRet,
                err);
        }

        /// <summary>
        /// Unlike the login bodies, the host name and the bracketed user name are not URL-encoded.
        /// The bracket part follows the deviceName value directly, giving deviceName=HOST(user).
        /// </summary>
        private static string GetPostParaString()
        {
            string devicekey = GetMd5(GetDiskSN());

            return "cappSrc=win" +
                            "&version=" + GetOsVersion() +
                            "&mac=" + GetUniqueID() +
                            "&deviceName=" + System.Net.Dns.GetHostName() +
                            (Environment.UserName == null ? "" : "(" + Environment.UserName + ")") +
                            "&deviceKey=" + devicekey;
        }
        /// <summary>
        /// 发wake-up信号
        /// </summary>
        /// <param name="deviceID"></param>
        /// <param name="acctID"></param>
        /// <param name="logicKey"></param>
        /// <param name="dictCookies"></param>
        /// <returns></returns>
        public static JsonObject WakeupPhone(string deviceID, string acctID, string logicKey, Dictionary<string, string> dictCookies)
        {
            string strRet;

            // The caller's dictionary is passed by reference to GetData, so it supplies the
            // cookies sent. RequestRawStream clears and refills that same object, so it holds the
            // reply's cookies afterwards whenever a Set-Cookie header arrives.
            return GetData(
                    HostUrlLB + "/api/notification/client/wake_up",
                    ref dictCookies,
                    Encoding.UTF8.GetBytes(
                        "did=" + HttpUtility.UrlEncode(deviceID) +
                        "&aid=" + HttpUtility.UrlEncode(acctID) +
                        "&to=" + HttpUtility.UrlEncode(logicKey)
                    ),
                    out strRet,
                    new AirServerRequestErrorArgs());
        }

        public static JsonObject GetDataAddress(string deviceID, AirServerRequestErrorArgs err)
        {
            Dictionary<string, string> cookies = new Dictionary<string, string>();
            string strRet;

            // A GET with no cookies. deviceID is appended to the query without URL encoding, and
            // the caller's err receives the outcome.
            return GetData(
                    HostUrlLB + "/api/relation/server/transfer?did=" + deviceID,
                    new Dictionary<string, string>(),
                    ref cookies,
                    null,
                    out strRet,
                    err
                );
        }

        public static JsonObject GetBitDataAddress(string deviceID, string imsi)
        {
            // Uses the two-argument GetData, which creates its own error arguments, so the caller
            // learns of a failure only through the content of the returned object. deviceID and
            // imsi are not URL-encoded.
            return GetData(
                    HostUrlLB + "/api/relation/client/transfer?did=" + deviceID + "&imsi=" + imsi,
                    new Dictionary<string, string>()
                );
        }
        /// <summary>
        /// 解压流
        /// </summary>
        /// <param name="msReturn"></param>
        /// <param name="wbResponse"></param>
        /// <returns></returns>
        public static MemoryStream DecompressGZipStream(MemoryStream msReturn, WebResponse wbResponse)
        {
            // Disposing the GZipStream also closes msReturn, so the caller must switch to the
            // returned stream. Its position is left at the end after CopyTo.
            using (GZipStream stream = new GZipStream(msReturn, CompressionMode.Decompress))
            {
                MemoryStream memStreamUnGZip = new MemoryStream();

                stream.CopyTo(memStreamUnGZip);

                return memStreamUnGZip;
            }
        }


        /// <summary>
        /// 用于Restrack对接上传日志跳转阿里云，无法返回验签错误码
        /// 返回 raw string 字符流
        /// </summary>
        /// <param name="strUrl">请求URL</param>
        /// <param name="dictCookiesIn">附带COOKIES</param>
        /// <param name="dictCookiesOut">返回COOKIES</param>
        /// <param name="arrPost">发送RAW</param>
        /// <param name="err">错误信息</param>
        /// <returns></returns>
        public static string RequestRawStream(string strUrl, Dictionary<string, string> dictCookiesIn, ref Dictionary<string, string> dictCookiesOut, byte[] arrPost, AirServerRequestErrorArgs err)
        {

            string strReturn;
            try
            {
                // A malformed or unsupported URL throws here and ends in the catch below as
                // HttpError, like any network failure.
                HttpWebRequest hrqPost = (HttpWebRequest)WebRequest.Create(strUrl);

                //cookie绑定到request对象关键是将cookie放入CookieContainer
                CookieContainer cc = new CookieContainer();

                //scheme://host/path
                UriBuilder ub = new UriBuilder(hrqPost.Address.Scheme, hrqPost.Address.Host, hrqPost.Address.Port, hrqPost.Address.AbsolutePath);

                //将需要用的cookies 方入Container
                foreach (KeyValuePair<string, string> cookie in dictCookiesIn)
                {
                    // The URI under which each cookie is added uses, as its path, the part of the
                    // cookie's name before its first space.
                    ub.Path = cookie.Key.Split(new char[] { ' ' })[0];

                    // Each cookie is scoped to the request's host, so only cookies the container
                    // accepts for that host and path are sent.
                    System.Net.Cookie cook = new System.Net.Cookie
                    {
                        Name = cookie.Key,
                        Value = cookie.Value,
                        Domain = ub.Host
                    };

                    try
                    {
                        // A cookie the container rejects, such as one whose name holds characters
                        // cookies may not contain, is skipped by the empty catch. The remaining
                        // cookies are still sent.
                        cc.Add(ub.Uri, cook);
                    }
                    catch (Exception e)
                    {
                    }
                }
                hrqPost.CookieContainer = cc;

                // The logged-on user's default credentials are supplied in case the server
                // challenges for them.
                hrqPost.UseDefaultCredentials = true;
                hrqPost.PreAuthenticate = true;
                hrqPost.Credentials = CredentialCache.DefaultCredentials;

                hrqPost.KeepAlive = true;
                // Every request, GET or POST, declares a form-encoded body type. The language
                // header below is fixed to zh-CN regardless of AirDictionary.CurrentLanguage.
                hrqPost.ContentType = "application/x-www-form-urlencoded";
                hrqPost.UserAgent = AirDictionary.GetUserAgent();
                hrqPost.CachePolicy = new RequestCachePolicy(RequestCacheLevel.Default);
                hrqPost.Headers.Set("X-Language", "zh-CN");

                // The 30-second timeout covers both GetRequestStream and GetResponse. A timeout
                // throws WebException, which the catch turns into HttpError.
                hrqPost.Timeout = 30 * 1000;

                // Any non-null body, even an empty array, makes the request a POST; null means
                // GET.
                if (arrPost != null)
                {
                    //开启异步消除BUG
                    hrqPost.ServicePoint.Expect100Continue = false;

                    // The method must be POST before GetRequestStream is called, since
                    // HttpWebRequest refuses a request body for GET.
                    hrqPost.Method = "POST";

                    hrqPost.GetRequestStream().Write(arrPost, 0, arrPost.Length);
                }
                else
                {
                    hrqPost.Method = "GET";
                }

                MemoryStream msReturn = new MemoryStream();

                //这一行代码是同步的
                WebResponse responsePost = hrqPost.GetResponse();

                // The whole body is copied to memory first so it can be rewound and, when
                // gzip-encoded, decompressed from the start.
                responsePost.GetResponseStream().CopyTo(msReturn);
                msReturn.Position = 0;

                //检查自动解压文件
                bool isFormatGZip = false;
                // The reply is unzipped here when the Content-Encoding header contains gzip
                // anywhere, so a value such as x-gzip also qualifies.
                if (responsePost.Headers != null)
                {
                    string strFormat = responsePost.Headers["Content-Encoding"];
                    if (strFormat != null)
                    {
                        if (strFormat.Contains("gzip"))
                        {
                            isFormatGZip = true;
                        }
                    }
                }

                if (isFormatGZip)
                {
                    // DecompressGZipStream closes the compressed stream and returns a new one
                    // positioned at its end, hence the rewind.
                    msReturn = DecompressGZipStream(msReturn, responsePost);
                    msReturn.Position = 0;
                }

                // StreamReader decodes as UTF-8 unless the body starts with a byte-order mark for
                // another encoding.
                StreamReader sr = new StreamReader(msReturn);

                strReturn = sr.ReadToEnd();

                sr.Close();
                msReturn.Close();

                // Set-Cookie is split on semicolons, and each piece on equals signs. For "sid=ab;
                // Path=/; HttpOnly" the pieces are sid=ab, " Path=/" and " HttpOnly". The first
                // two are stored as sid→ab and " Path"→/. HttpOnly has no equals sign and is
                // skipped.
                string strCookie = responsePost.Headers["Set-Cookie"];
                string[] arrKeyPair = null;

                if (strCookie != null)
                {
                    arrKeyPair = strCookie.Split(new string[] { ";" }, StringSplitOptions.RemoveEmptyEntries);
                }
                if (arrKeyPair != null)
                {
                    // The output dictionary is emptied only when the reply carries Set-Cookie;
                    // otherwise it keeps its previous entries.
                    dictCookiesOut.Clear();

                    foreach (string strKeyPair in arrKeyPair)
                    {
                        string[] arrKeyPairItems = strKeyPair.Split(new string[] { "=" }, StringSplitOptions.None);

                        // A piece must split into exactly two parts, so a value containing its own
                        // equals sign, such as a=b==, is not stored.
                        if (arrKeyPairItems.Length == 2)
                        {
                            dictCookiesOut[arrKeyPairItems[0]] = arrKeyPairItems[1];
                        }
                    }
                }
                responsePost.Close();
                return strReturn;
            }
            catch (Exception ex)
            {
                
                // Every exception lands here, including the WebException that GetResponse throws
                // for error status codes. An error body from the server is therefore not read, and
                // the caller sees only HttpError with an empty string.
                AirLogger.Log(AirLogger.Level.Error, "RequestString", AirLogger.Target.File, ex.ToString());
                
                err.IsError = true;
                err.ErrCode = (int)ErrorCode.HttpError;
                
                return "";
            }

        }
        /// <summary>
        /// 根据SslPolicyErrors验证SSL证书
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="certificate"></param>
        /// <param name="chain"></param>
        /// <param name="errors"></param>
        /// <returns></returns>
        private static bool ValidateServerCertificate(object obj, X509Certificate certificate, X509Chain chain, System.Net.Security.SslPolicyErrors errors)
        {
            // Matches the RemoteCertificateValidationCallback signature. It accepts a certificate
            // only when the platform reported no policy errors at all.
            return errors == System.Net.Security.SslPolicyErrors.None;
        }
        /// <summary>
        /// 计算文件的hash（第三方微软dll会崩溃，守护进程会反复拿文件hash，所以放到这里来）
        /// </summary>
        /// <param name="strFileName"></param>
        /// <returns></returns>
        public static string GetFileHash(string strFileName)
        {
            // The algorithm is chosen by name from AirDictionary.HashAlgorithmName. When that name
            // is unknown, HashAlgorithm.Create() supplies the platform's default algorithm
            // instead.
            HashAlgorithm hash = HashAlgorithm.Create(AirDictionary.HashAlgorithmName);

            if (hash == null)
            {
                hash = HashAlgorithm.Create();
            }

            // The file is opened read-only with FileShare.Read, so it can be hashed while others
            // read it. The open fails if another process has the file open for writing.
            using (FileStream fs = File.Open(strFileName, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                byte[] buffer = hash.ComputeHash(fs);
                // Upper-case hex without dashes: bytes 0A FF become 0AFF.
                return BitConverter.ToString(buffer).Replace("-", "");
            }
        }

        /// <summary>
        /// 计算七牛的Base64
        /// </summary>
        /// <param name="arrQiniuHash"></param>
        /// <returns></returns>
        public static string GetQiniuBase64(byte[] arrQiniuHash)
        {
            // Upper-case hex of the given bytes with the dashes removed, e.g. {0x1F, 0x02} gives
            // 1F02.
            return BitConverter.ToString(arrQiniuHash).Replace("-", "");
        }


        public static string FormatFileSizeForSpeed(long lngsize)
        {
            string strReturn;

            //这里放flaot而不是Double 目的是节约内存
            float fltMB = (float)lngsize / (1024 * 1024);
            float fltKB = (float)lngsize / 1024;

            // The largest unit whose value reaches 1 wins: 1572864 gives 1.5 MB/s, 2048 gives 2
            // KB/s and 500 gives 500 B/s. Values are rounded to two decimals and formatted with
            // the current culture, so the separator may be a comma.
            if (fltMB >= 1.0f)
            {
                strReturn = Math.Round(fltMB, 2).ToString() + " MB/s";
            }
            else
            {
                if (fltKB >= 1.0f)
                {
                    strReturn = Math.Round(fltKB, 2).ToString() + " KB/s";
                }
                else
                {
                    strReturn = Math.Round((float)lngsize, 2).ToString() + " B/s";
                }
            }

            return strReturn;
        }

        public static string FormatFileSize(long filesize)
        {
            string strReturn;

            // Same unit choice with one decimal: 1536 gives 1.5 KB, and exactly 1024 gives 1 KB.
            // Below 1024 the raw count is shown with no space, e.g. 512B.
            float fltMB = (float)filesize / (1024 * 1024);
            float fltKB = (float)filesize / 1024;

            if (fltMB >= 1.0f)
            {
                strReturn = Math.Round(fltMB, 1).ToString() + " MB";
            }
            else
            {
                if (fltKB >= 1.0f)
                {
                    strReturn = Math.Round(fltKB, 1).ToString() + " KB";
                }
                else
                {
                    strReturn = filesize + "B";
                }
            }

            return strReturn;
        }

        public static string FormatFileSizeForCloudSize(long filesize)
        {
            string strReturn;

            float fltMB = (float)filesize / (1024 * 1024);
            float fltKB = (float)filesize / 1024;
            // 1024*1024*1024 is 1073741824, which still fits in int, so the divisor does not
            // overflow. 3221225472 bytes gives 3GB.
            float fltGB = (float)filesize / (1024 * 1024 * 1024);

            if (fltGB >= 1.0f)
            {
                strReturn = Math.Round(fltGB, 2).ToString() + "GB";
            }
            else if (fltMB >= 1.0f)
            {
                strReturn = Math.Round(fltMB, 2).ToString() + "MB";
            }
            else
            {
                if (fltKB >= 1.0f)
                {
                    strReturn = Math.Round(fltKB, 2).ToString() + "KB";
                }
                else
                {
                    strReturn = filesize + "B";
                }
            }

            return strReturn;
        }

        public static void CheckDirectoryExist(AirFileArgs newInfo)
        {
            // Delegates straight to PathUtil.CreateDirectoryDangerous for the target's directory.
            PathUtil.CreateDirectoryDangerous(newInfo.DirectoryName);
        }

        /// <summary>
        /// Makes newInfo point at a file name that doesn't exist yet. If the target is free,
        /// nothing but the directory changes. Otherwise FileName gets a random digit key before the
        /// extension, and ExtName is rewritten to hold any numbering text plus the extension.
        /// </summary>
        public static void CheckFileExist(AirFileArgs newInfo)
        {
            PathUtil.CreateDirectoryDangerous(newInfo.DirectoryName);

            string strFile = newInfo.FullName;

            string strExtentWithIndex = "";

            if (File.Exists(strFile))
            {
                //生成一个临时文件名
                string str_temp_key = new Random().Next(10000, 10000000).ToString();

                // The key comes from Random.Next(10000, 10000000), so it has five to seven digits.
                // For example, photo.jpg becomes photo482913.jpg.
                string strFileName = newInfo.FileNameWithoutExt + str_temp_key;
                string strExtent = newInfo.ExtName;

                // Matches a bracketed number at the end of the base name, such as the (2) in
                // "photo (2)". Group 1 holds the digits.
                const string Number = @"\((\d+)\)$";

                string strTemp = newInfo.FileNameWithoutExt;

                strExtentWithIndex = strExtent;

                // The loop runs only when the keyed name is taken too, which needs a file with
                // those same random digits already present.
                while (File.Exists(newInfo.DirectoryName + strFileName + strExtent))
                {
                    //调整 extent 属性保存
                    newInfo.ExtName = strExtentWithIndex;

                    if (Regex.IsMatch(strTemp, Number))
                    {
                        //拿到最后后面括号的数字
                        string strNumbers = Regex.Match(strTemp, Number).Groups[0].Value;
                        string strPureIndex = Regex.Match(strTemp, Number).Groups[1].Value;//数字

                        //括号数字+1
                        string strNewIndex = (Convert.ToInt64(strPureIndex) + 1).ToString();

                        //重置文件名并更改目标
                        strExtentWithIndex = strNumbers + strExtent;

                        //把临时的strTemp掐掉日期部分
                        strFileName = strTemp.Substring(0, strTemp.Length - strPureIndex.Length) + strNewIndex + str_temp_key;
                    }
                    else
                    {
                        // Without a bracketed number, the name gets " (1)" before the key: photo
                        // becomes "photo (1)482913", and the extension text becomes " (1).jpg".
                        strFileName = strTemp + " (1)" + str_temp_key;
                        strExtentWithIndex = " (1)" + strExtent;

                    }

                    string path = newInfo.DirectoryName + strFileName + strExtent;

                    // Leaves as soon as the newly built path is free; otherwise the loop tests
                    // again.
                    if (!File.Exists(path))
                    {
                        break;
                    }
                }

                // FileName keeps the random key, e.g. photo482913.jpg or "photo (1)482913.jpg".
                newInfo.FileName = strFileName + strExtent;

                // Removes the key from the extension text should it appear there, leaving for
                // example " (1).jpg".
                strExtentWithIndex = strExtentWithIndex.Replace(str_temp_key, "");
                newInfo.ExtName = strExtentWithIndex;
            }
        }

        public static void CheckFileExist(MultiThreadDownloadItemInfo newInfo)
        {
            // Same renaming as the AirFileArgs overload, working on the download item's FullPath,
            // FileNameWithOutExt and ExtentGuess.
            PathUtil.CreateDirectoryDangerous(newInfo.DirectoryName);

            string strFile = newInfo.FullPath;

            string strExtentWithIndex = "";

            if (File.Exists(strFile))
            {
                //生成一个临时文件名
                string str_temp_key = new Random().Next(10000, 10000000).ToString();

                string strFileName = newInfo.FileNameWithOutExt + str_temp_key;
                string strExtent = newInfo.ExtentGuess;

                const string Number = @"\((\d+)\)$";

                string strTemp = newInfo.FileNameWithOutExt;

                strExtentWithIndex = strExtent;

                // Unlike the AirFileArgs overload, there is no early break inside; the while
                // condition alone decides when the loop ends.
                while (File.Exists(newInfo.DirectoryName + strFileName + strExtent))
                {
                    //调整 extent 属性保存
                    newInfo.ExtentGuess = strExtentWithIndex;

                    if (Regex.IsMatch(strTemp, Number))
                    {
                        //拿到最后后面括号的数字
                        string strNumbers = Regex.Match(strTemp, Number).Groups[0].Value;
                        string strPureIndex = Regex.Match(strTemp, Number).Groups[1].Value;//数字

                        //括号数字+1
                        string strNewIndex = (Convert.ToInt64(strPureIndex) + 1).ToString();

                        //重置文件名并更改目标
                        strExtentWithIndex = strNumbers + strExtent;

                        //把临时的strTemp掐掉日期部分
                        strFileName = strTemp.Substring(0, strTemp.Length - strPureIndex.Length) + strNewIndex + str_temp_key;

                    }
                    else
                    {
                        strFileName = strTemp + " (1)" + str_temp_key;
                        strExtentWithIndex = " (1)" + strExtent;
                    }
                }

                newInfo.FileName = strFileName + strExtent;

                strExtentWithIndex = strExtentWithIndex.Replace(str_temp_key, "");
                newInfo.ExtentGuess = strExtentWithIndex;
            }
        }

        /// <summary>
        /// 与服务器通信中请求验签使用的加密
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string DecryptStringc87f10646ea99f1ea0a6815855d(string str)
        {
            return str;
        }


        /// <summary>
        /// 绑定设备使用的MD5值
        /// 调试中
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string DecryptStringcA93BFC9139D4C43831C01F3F67C39D2(string str)
        {
            return str ;
        }

        /// <summary>
        /// 写给推送平台的SOS参数
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string DecryptStringSOS(string str)
        {
            return str ;
        }
        public static string DecryptString(string str)
        {
            return str;
        }

        /// <summary>
        /// 解密所有与服务器通信的消息
        /// </summary>
        /// <param name="str">被加密的字符串</param>
        /// <param name="blnDecryptResult">判断是否使用050加密</param>
        /// <returns>解密的字符串</returns>
        public static string DecryptString(string str, out bool blnDecryptResult)
        {
            blnDecryptResult = true;
            return str;
        }

        /// <summary>
        /// 解密所有与服务器通信的消息 带有key DES解密的返回参数
        /// A302已经淘汰此种解密方式
        /// </summary>
        /// <param name="str">需要解密的字符串</param>
        /// <param name="arrKey">解密使用的KEY固定为8位</param>
        /// <param name="blnDecryptResult">解密是否成功了</param>
        /// <returns>解密的字符串</returns>
        public static string DecryptString(string str, byte[] arrKey, out bool blnDecryptResult)
        {
                blnDecryptResult = true;
                return str;
        }

        /// <summary>
        /// 用于连接服务器&连接设备的返回，需要Key解密
        /// </summary>
        /// <param name="str"></param>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static string DecryptString(string str, AirDevice dev)
        {
            return str;
        }

        /// <summary>
        /// 处理请求体加密
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="strRealUrl"></param>
        /// <returns></returns>
        public static string EncryptLANPhoneRequest(AirDevice dev, string strRealUrl)
        {
                //请求 消息加密
                string strPara = strRealUrl.Substring(strRealUrl.IndexOf('?') + 1);
                // The URL must contain '?'. Without it, IndexOf returns -1 and this Substring
                // throws ArgumentOutOfRangeException. Everything after the first '?' is encrypted
                // as one string.
                string strUrl = strRealUrl.Substring(0, strRealUrl.IndexOf('?'));

                string strEn = PhoneAESEncryptRequest(dev, strPara);

            // Only the path part stays readable: path?a=1&b=2 becomes path?crypto= followed by the
            // encrypted form of a=1&b=2.
            return strUrl + "?crypto=" + strEn;
        }

        /// <summary>
        /// Derives a 32-byte block from dev.CertificatePrivateString, encrypts the parameter text
        /// with AES-128 in ECB mode, and returns URL-safe, URL-encoded Base64. The key string must
        /// have at least 16 characters, or the Substring that takes its last 16 throws.
        /// </summary>
        public static string PhoneAESEncryptRequest(AirDevice dev, string strPara)
        {
            //生成Base64后的key
            byte[] arrKeyStringASCIIBytes = Encoding.ASCII.GetBytes(dev.CertificatePrivateString);
            // The ASCII bytes of the Base64 text of the key string. A 16-character key string
            // gives 24 Base64 characters here, and any non-ASCII character becomes '?' before
            // encoding.
            byte[] arrBase64Key = Encoding.ASCII.GetBytes(Convert.ToBase64String(arrKeyStringASCIIBytes));

            //生成AES专用KEY
            byte[] md5Key = Encoding.ASCII.GetBytes(dev.CertificatePrivateString.Substring(dev.CertificatePrivateString.Length - 16, 16));
            byte[] arrAESKey = new byte[32];

            // Each of the 32 bytes XORs the two sources, cycling both. With a 16-character key
            // string, byte i is last16[i % 16] ^ base64[i % 24].
            for (int i = 0; i < 32; i++)
            {
                arrAESKey[i] = (byte)(md5Key[i % md5Key.Length] ^ arrBase64Key[i % arrBase64Key.Length]);
            }

            //获取明文byte数组
            byte[] arrTextBytes = Encoding.UTF8.GetBytes(strPara);

            //执行加密
            RijndaelManaged Aes = new RijndaelManaged();
            // KeySize 128 matches the 16-byte key set below. In ECB mode the cipher does not use
            // the IV, though one is still set.
            Aes.KeySize = 128;
            Aes.Mode = CipherMode.ECB;
            Aes.Padding = PaddingMode.Zeros;

            // Bytes 0-15 of the derived block become the IV, and bytes 16-31 become the AES key.
            Aes.IV = arrAESKey.Take(16).ToArray();
            Aes.Key = arrAESKey.Skip(16).ToArray();

            var encrypt = Aes.CreateEncryptor(Aes.Key, Aes.IV);
            // Zero padding fills the last block with zero bytes. A 20-byte parameter string
            // encrypts to 32 bytes, while a length that is already a multiple of 16 gets no extra
            // block.
            var arrEncrptBytes = encrypt.TransformFinalBlock(arrTextBytes, 0, arrTextBytes.Length);

            //Base64编码执行友好化参数
            string strCipherText = Convert.ToBase64String(arrEncrptBytes);

            // + and / become - and _. The = padding stays and is then percent-encoded by
            // UrlEncode, so = turns into %3d.
            strCipherText = strCipherText.Replace("+", "-");
            strCipherText = strCipherText.Replace("/", "_");

            return System.Web.HttpUtility.UrlEncode(strCipherText);
        }

        /// <summary>
        /// 加密所有与服务器通信的消息
        /// </summary>
        /// <param name="str">被加密的字符串</param>
        /// <returns>加密结果的字符串</returns>
        public static string EncryptString(string str)
        {
                return str;

        }

        public static string EncryptH5String(string str)
        {
            return str;
        }

        public static string EncryptStringSOS(string str, AirDevice dev)
        {
            // A string ending in } is treated as a JSON object: an osUpperVersion member holding
            // Environment.OSVersion.Version is inserted before the closing brace. Any other text
            // gets the same value appended as an &osUpperVersion= form field.
            if (str.EndsWith("}"))
            {
                str = str.Substring(0, str.Length - 1) + ",\"osUpperVersion\":\"" + Environment.OSVersion.Version + "\"" + "}";
            }
            else
            {
                str += "&osUpperVersion=" + Environment.OSVersion.Version;
            }

            return str;

        }

        /// <summary>
        /// 有连接密码的
        /// 用于设备快速上线
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string EncryptStringP(string str)
        {
            return str;
        }

        /// <summary>
        /// key1
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string EncryptStringc87f10646ea99f1ea0a6815855d(string str)
        {
            return str;
        }

        /// <summary>
        /// key2
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string EncryptStringA93BFC9139D4C43831C01F3F67C39D2(string str)
        {
                return str;
        }

        /// <summary>
        /// 加密CHECK LOGIN 接口的参数
        /// </summary>
        /// <param name="str"></param>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static string EncryptCheckLoginString(string str, AirDevice dev)
        {
            return str;
        }

        /// <summary>
        /// 加密与Android端通信的消息
        /// </summary>
        /// <param name="str">被加密的字符串</param>
        /// <param name="dev">用于加密的密钥AirDevice类型，在pwd中读到pin</param>
        /// <returns>加密结果的字符串</returns>
        public static string EncryptString(string str, AirDevice dev)
        {
                return str;
        }

        /// <summary>
        /// 这是和服务器连接的专用接口
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string DecryptLocalString(string str)
        {
            return str;
        }

        /// <summary>
        /// 用在配置阶段，因为是自己的服务，需要closeErrDlg
        /// </summary>
        /// <param name="str"></param>
        /// <param name="blnReturnEmptyOnError">解密失败是否返回空字符串</param>
        /// <returns></returns>
        public static string DecryptLocalString(string str, bool blnReturnEmptyOnError)
        {
            return str;
        }

        public static string EncryptLocalString(string str)
        {
            return str;
        }

        /// <summary>
        /// 用于图片剪切的图片文件类型判断
        /// </summary>
        /// <param name="strFileName"></param>
        /// <returns></returns>
        public static bool CanRotateImage(string strFileName)
        {
            // Only an existing file with a .jpg or .jpeg extension qualifies, compared
            // case-insensitively.
            if (!File.Exists(strFileName))
            {
                return false;
            }

            string strExtent = Path.GetExtension(strFileName).ToLower();

            if (strExtent == ".jpg" || strExtent == ".jpeg")
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsImage(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            // Each extension test compares the lower-cased extension, dot included, with "." plus
            // an AirExtType constant. A name without an extension yields an empty string and
            // matches none.
            if (strExt == "." + AirExtType.PNG || strExt == "." + AirExtType.NOMEDIA
                || strExt == "." + AirExtType.BMP || strExt == "." + AirExtType.JPG
                || strExt == "." + AirExtType.JPEG || strExt == "." + AirExtType.ICO)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// 获取文件名后缀 从strName中凡是符合条件的扩展名都返回
        /// 这个新方法只支持，条件内的扩展名，这样的好处是，对有很多“.”的文件都识别出来了
        /// </summary>
        /// <param name="strName"></param>
        /// <returns></returns>
        public static string GetExtent(string strPath)
        {
            // Looks for known extensions anywhere in the file name rather than only at its end,
            // taking the first match in list order. clip.mp4.txt gives .mp4 and notes.docx gives
            // .doc. A name containing none of them gives an empty string.
            string strName = Path.GetFileName(strPath);
            var extTupe = new List<string>() { "jpg", "jpeg", "png", "mp4", "mov", "gif", "doc", "xls", "ppt", "zip", "apk", "pdf", "mp3", "avi", "txt", "html", "exe", "csv", "ico" , "m4a", "wmv", "flv"}.ToArray();

            foreach(string strExt in extTupe)
            {
                string strFullExt = "." + strExt;

                if (strName.ToLower().Contains(strFullExt))
                {
                    return strFullExt;
                }
            }

            return "";
        }
        public static bool IsFeedbackImage(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            // Narrower than IsImage: only JPG, JPEG, PNG and BMP count, so ICO and NOMEDIA do not.
            if (strExt == "." + AirExtType.JPG || strExt == "." + AirExtType.JPEG ||
                strExt == "." + AirExtType.PNG || strExt == "." + AirExtType.BMP)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsVoice(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            if (strExt == "." + AirExtType.M4A || strExt == "." + AirExtType.DCF ||
                strExt == "." + AirExtType.MP3 || strExt == "." + AirExtType.AMR ||
                strExt == "." + AirExtType.WAV || strExt == "." + AirExtType.OGG ||
                strExt == "." + AirExtType.WMA || strExt == "." + AirExtType.PCM ||
                strExt == "." + AirExtType.FLAC ||
                strExt == "." + AirExtType.ALAC ||
                strExt == "." + AirExtType.CAF
                )
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsApk(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            if (strExt == "." + AirExtType.APK)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsUploadMovie(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            // Only MP4, M4V and MOV count for upload. IsMovie accepts a wider set, but that set
            // leaves out M4V.
            if (strExt == "." + AirExtType.MP4 || strExt == "." + AirExtType.M4V || strExt == "." + AirExtType.MOV)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsMovie(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            if (strExt == "." + AirExtType.MP4 || strExt == "." + AirExtType.MOV || strExt == "." + AirExtType.AVI ||
                strExt == "." + AirExtType.FLV || strExt == "." + AirExtType.MKV || strExt == "." + AirExtType.OGV ||
                strExt == "." + AirExtType.WMV)
            {
                return true;
            }
            else
            {
                return false;
            }
        }


        public static bool IsMusic(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            if (strExt == "." + AirExtType.WAV || strExt == "." + AirExtType.AAC || strExt == "." + AirExtType.OGG ||
                strExt == "." + AirExtType.OGA || strExt == "." + AirExtType.MP3)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsZip(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            // APK is listed here as an archive too, so an .apk file is true for both IsZip and
            // IsApk.
            if (strExt == "." + AirExtType.ZIP || strExt == "." + AirExtType.RAR || strExt == "." + AirExtType.GZ ||
                strExt == "." + AirExtType.JAR || strExt == "." + AirExtType.BZ2 || strExt == "." + AirExtType.TGZ ||
                strExt == "." + AirExtType.TAR || strExt == "." + AirExtType.CAB || strExt == "." + AirExtType.XZ ||
                strExt == "." + AirExtType.ARJ || strExt == "." + AirExtType.ACE || strExt == "." + AirExtType.SIS ||
                strExt == "." + AirExtType.IPA || strExt == "." + AirExtType.APK || strExt == "." + AirExtType.OBB)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool IsDocument(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            if (strExt == "." + AirExtType.DOC || strExt == "." + AirExtType.DOCX ||
                strExt == "." + AirExtType.PPT || strExt == "." + AirExtType.PPTX ||
                strExt == "." + AirExtType.XLS || strExt == "." + AirExtType.XLSX ||
                strExt == "." + AirExtType.PDF || strExt == "." + AirExtType.TXT)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        public static bool CanEditInFileManagement(string strFileName)
        {
            string strExt = Path.GetExtension(strFileName).ToLower();

            // The document list of IsDocument without PDF.
            if (strExt == "."+ AirExtType.DOC || strExt == "."+ AirExtType.DOCX ||
                strExt == "."+ AirExtType.PPT || strExt == "."+ AirExtType.PPTX ||
                strExt == "."+ AirExtType.XLS || strExt == "."+ AirExtType.XLSX ||
                strExt == "."+ AirExtType.TXT)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static string GetPCPushKey(string strAccountID)
        {
            // Push key for the PC side: the account ID followed by -AIRDROID.
            return strAccountID + "-AIRDROID";
        }

        public static string GetPhonePushKey(AirDevice dev)
        {
            // Push key for a phone: the account ID and device ID joined by a dash.
            return dev.AccountID + "-" + dev.DeviceID;
        }

        /// <summary>
        /// 是否支持任务管理
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportTaskList(AirDevice dev)
        {
            // Most feature checks below compare dev.Version with a minimum build number kept in
            // AirDictionary, and return true from that build on.
            return dev.Version >= AirDictionary.MIN_ANDROID_VERSION_SUPPORT_TASK_LIST;
        }

        /// <summary>
        /// 是否支持AirMirror高清模式
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportAirMirrorQuality(AirDevice dev)
        {
            return dev.Version >= AirDictionary.MIN_ANDROID_AIR_MIRROR_SUPPORT_QUALITY;
        }


        /// <summary>
        /// 是否支持AirMirror FHD清晰度
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportAirMirrorQualityAirDroid(AirDevice dev)
        {
            // The threshold here is a literal rather than an AirDictionary constant.
            return dev.Version >= 43697;
        }
        /// <summary>
        /// 虚拟摄像头是否支持高清
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportVDSCameraQuality(AirDevice dev)
        {
            return dev.Version >= 44877;
        }

        /// <summary>
        /// 是否已过期
        /// </summary>
        /// <param name="strUrl"></param>
        /// <returns></returns>
        public static bool IsQiniuExpire(string strUrl)
        {
            // Takes the text after the first "e=" up to the next &, so ...?e=123&token=x yields
            // 123. If "e=" is missing, IndexOf gives -1 and the text starts at the second
            // character. That text then fails to parse and counts as expired.
            string strE = strUrl.Substring(strUrl.IndexOf("e=") + 2);

            //此时后面
            if (strE.Contains("&"))
            {
                strE = strE.Substring(0, strE.IndexOf("&"));
            }

            // The AirDictionary.STR_BIG_NUMBER value marks a link that does not expire.
            if (AirDictionary.STR_BIG_NUMBER.Equals(strE))
            {
                //S3不会过期
                return false;
            }
            else
            {

                try
                {
                    // The link is expired when the number is below UtilityTime.GetUtcTimeInUS().
                    // The two must use the same time unit for the comparison to hold.
                    long lngE = Convert.ToInt64(strE);

                    long lngNow = UtilityTime.GetUtcTimeInUS();

                    if (lngE < lngNow)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                catch
                {
                    //转换失败就认为航域过期了
                    return true;
                }
            }
        }

        /// <summary>
        /// AWS是否过期
        /// </summary>
        /// <param name="strUrl"></param>
        /// <returns></returns>
        public static bool IsAWSExpire(string strUrl)
        {
            string strE = string.Empty;
            // A URL without Expires counts as expired. Otherwise the value after "Expires=" (eight
            // characters) up to the next & is read, so Expires=123&Signature=x gives 123.
            if (strUrl.Contains("Expires"))
                strE = strUrl.Substring(strUrl.IndexOf("Expires=") + 8);
            else
                return true;


            if (strE.Contains("&"))
            {
                strE = strE.Substring(0, strE.IndexOf("&"));
            }

            if (AirDictionary.STR_BIG_NUMBER.Equals(strE))
            {
                //S3不会过期
                return false;
            }
            else
            {

                try
                {
                    long lngE = Convert.ToInt64(strE);

                    long lngNow = UtilityTime.GetUtcTimeInUS();

                    if (lngE < lngNow)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                catch
                {
                    //转换失败就认为航域过期了
                    return true;
                }
            }
        }

        public static bool IsVNCNewConnect(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_3000;
        }

        /// <summary>
        /// AirDroid是不是v4请求
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool AirDroidPhoneIsV4(AirDevice dev)
        {
            // True only when StartRequestVersion is exactly 1.
            return 1 == dev.StartRequestVersion;
        }

        /// <summary>
        /// 判断手机端VNC 版本是否支持ws
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsAirMirrorSupportWss(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_AIR_MIRROR_SUPPORT_WSS_DEFAULT;
        }

        /// <summary>
        /// 是否支持覆盖传输
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool EnableOverwrite(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_FORCE_OVERWRIT;
        }


        /// <summary>
        /// 是否支持整体旋转的 airmirror
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool EnableRotation(AirDevice dev)
        {
            // Compares dev.ScreenRotation, not dev.Version, with the rotation threshold.
            return dev.ScreenRotation >= AirDictionary.VERSION_NUMBER_SUPPORT_ROTATION;
        }

        /// <summary>
        /// 判断是否支持摄像头,需要判断开启与否时的版本
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool EnableCamera(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_CAMERA;
        }

        /// <summary>
        /// 判断是不是支持bigi浏览，当前版本支持并且不是HTC机型不进BigI浏览，进行批量下载
        /// </summary>
        public static bool GTAirDroid4245(AirDevice dev)
        {
            // Also excludes devices whose upper-cased ModelName is exactly HTC. A longer name such
            // as "HTC One" passes, and a null ModelName throws.
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_BIGI_4245 && dev.ModelName.ToUpper() != "HTC";
        }

        public static bool GEAirDroid4251(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_BIGI_4251;
        }

        public static bool EnableStartAirMirrorWithoutDeviceID(AirDevice dev)
        {
            // Allowed only for devices that IsGlobalDevice reports as not global.
            return !dev.IsGlobalDevice();
        }

        /// <summary>
        /// 手机端VNC服务是否需要5.0及以上才可以
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool CheckVNCMinAndroidVersion(AirDevice dev)
        {
            // False below the build threshold. Otherwise the first character of OSVersion is
            // parsed: 4.4.2 gives 4 and true, 7.0 gives 7 and false, and a non-digit first
            // character gives true. An empty OSVersion makes Substring throw.
            if (dev.Version < AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {
                return false;
            }
            else
            {
                int iRelease;

                if (int.TryParse(dev.OSVersion.Substring(0, 1), out iRelease))
                {
                    if (iRelease < 5)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    return true;
                }
            }
        }

        /// <summary>
        /// 判定是否5.0以下
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsEqOrAboveKitkat(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_AIRDROID_HIGHER_KITKAT;
        }

        /// <summary>
        /// 判定是否大于android 5.x
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool CheckVNCMaxAndroidVersion(AirDevice dev)
        {
            // True unless the build is new enough and the OS version reads as 8 or above. A
            // version with a space is checked for the characters 8, 9 or O. A plain version uses
            // its first character, so 8.1.0 returns false and 7.1.1 returns true.
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {
                if (dev.OSVersion.Contains(" "))
                {
                    if (dev.OSVersion.Contains("8")|| dev.OSVersion.Contains("9") || dev.OSVersion.Contains("O"))
                    {
                        return false;
                    }
                } else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Substring(0, 1), out iRelease))
                    {
                        if (iRelease >= 8)
                        {
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// 判定是否大于android O
        /// 
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsEqOrAboveAndroidO(AirDevice dev)
        {
            // Builds below the threshold return false. A version with a space counts as O when it
            // contains an O. Otherwise the number before the first dot is parsed: 8.1.0 and 10
            // give true, 7.1 gives false, and an unparsable major gives false.
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {

                if (dev.OSVersion.Contains(" "))
                {
                    if (dev.OSVersion.Contains("O"))
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Split('.')[0], out iRelease))
                    {
                        if (iRelease >= 8)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
            }

            return false;
        }
        /// <summary>
        /// Same test as the AirDevice overload, applied to an AndroidDevice.
        /// </summary>
        public static bool IsEqOrAboveAndroidO(AndroidDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {

                if (dev.OSVersion.Contains(" "))
                {
                    if (dev.OSVersion.Contains("O"))
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Split('.')[0], out iRelease))
                    {
                        if (iRelease >= 8)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
            }

            return false;
        }
        /// <summary>
        /// 判定是否大于android 10
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsEqOrAboveAndroid10(AirDevice dev)
        {
            // Any version text containing 10 or Q counts at once. Otherwise the major number must
            // be at least 10, so 11 gives true and 9 gives false.
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {
                if (dev.OSVersion.Contains("10") || dev.OSVersion.Contains("Q"))
                {
                    return true;
                }
                else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Split('.')[0], out iRelease))
                    {
                        if (iRelease >= 10)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// 判定是否大于android N
        /// 
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsEqOrAboveAndroidN(AirDevice dev)
        {
            // A version with a space counts when it contains 9, N or O. A plain version needs a
            // major number of at least 9, so 9 gives true and 8.1 gives false.
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {

                if (dev.OSVersion.Contains(" "))
                {
                    if (dev.OSVersion.Contains("9") || dev.OSVersion.Contains("N") || dev.OSVersion.Contains("O"))
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Split('.')[0], out iRelease))
                    {
                        if (iRelease >= 9)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
            }

            return false;
        }

        public static bool IsEqAboveWin10()
        {
            // Pipe characters are removed and the rest must equal win10 exactly, so |win10|
            // matches but win10|win8 does not.
            return AirDictionary.OS_VERSIONS.Replace("|", "").Equals("win10");
        }

        /// <summary>
        /// 判断手机端是否支持远程控制功能
        /// 根据每个手机提供的控制版本号来判定
        /// 
        /// </summary>
        /// <returns>如果返回真则支持，否则则不支持</returns>
        public static bool IsRemoteControl(AirDevice dev)
        {
            // Both the app build and the device's remote-control protocol version must reach their
            // minimums.
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_REMOTE_CONTROL &&
                dev.RemoteControlVersion >= AirDictionary.REMOTE_CONTROL_VERSION_CODE_V_ONE_SUPORT)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// 是否已根生产环境越狱
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool IsNotRoot(AirDevice dev)
        {
            // True up to and including the threshold build, except for the single build held in
            // AirDictionary.VERSION_NUMBER_NOT_ROOT_REQUIRE_DANGER.
            return dev.Version <= AirDictionary.VERSION_NUMBER_NOT_ROOT_REQUIRE && dev.Version != AirDictionary.VERSION_NUMBER_NOT_ROOT_REQUIRE_DANGER;
        }

        /// <summary>
        /// 使用Android10需要提示针对手机端
        /// </summary>
        /// <returns></returns>
        public static bool CanShowRemoteControlAndroid10Tip(AirDevice dev)
        {
            // Unlike most checks, this one is true below the threshold, that is, for older builds.
            return dev.Version < AirDictionary.GTANDROID_10_MG;
        }

        public static bool CheckClearUnreadSMSAnDroidVersion(AirDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_CLEAR_UNREAD_SMS)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool CheckNewEncryAirDroidVersion(AirDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_NEW_ENCRY_ARIDROID)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool CheckClearNotifyAnDroidVersion(AirDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_CLEAR_NOTIFY)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool CheckUpdateAirDroidVersion(AirDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_UPDATE_AIRDROID)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static bool CanShowNotificationServiceGuide(AirDevice dev)
        {
            // Also true only for builds below the threshold.
            return dev.Version < AirDictionary.GTANDROID_4241;
        }

        public static bool CanUseNewAirMirrorControl(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_NEW_AIR_MIRROR;
        }

        public static bool NoAskSupportAirMirror(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_FILTER_AIR_MIRROR;
        }

        public static bool CanEditBlackListOnDevice(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_MGBLACK_EDIT;
        }

        /// <summary>
        /// 由于dev.OSVersion可能为空，所以判读此方法使用。
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool CheckAtleastAndroidL(AirDevice dev)
        {
            if (dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP)
            {
                // A version with a space counts as Lollipop or later unless it contains API. A
                // plain version needs a major of at least 5. Builds below the threshold and
                // unparsable versions give false.
                if (dev.OSVersion.Contains(" "))
                {
                    if(dev.OSVersion.Contains("API"))
                    {
                        return false;
                    }
                    else
                    {
                        return true;
                    }
                }
                else
                {
                    int iRelease;

                    if (int.TryParse(dev.OSVersion.Split('.')[0], out iRelease))
                    {
                        if (iRelease >= 5)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        //修复ANDROIDL未授权时跳过权限申请直接开启功能助手的问题
        public static bool IsAndroidLUnauthExtsd(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_LOLLIPOP_TAKESCREENSHORT;
        }

        public static bool SupportAirIMEMinAirDroid(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_AIR_IME;
        }

        public static bool SupportAirCloudMinAirDroid(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_AIR_CLOUD;
        }

        public static bool SupportRecvImageBroadcast(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_RECV_IMAGE_BROADCAST;
        }

        public static bool SupportClipMD5MinAirDroid(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_SUPPORT_CLIP_MD5;
        }

        public static bool SupportControlCast(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_CAST;
        }

        public static bool InputMethodSwitch(AirDevice dev)
        {
            // Null, empty or whitespace-only package names give false. Otherwise the trimmed name
            // must appear exactly in lstIMEPackage, so " com.android.htcime " matches but
            // COM.ANDROID.HTCIME does not.
            if (string.IsNullOrEmpty(dev.IMEPackage))
            {
                return false;
            }
            else
            {
                if (string.IsNullOrEmpty(dev.IMEPackage.Trim()))
                {
                    return false;
                }
                else
                {
                        return lstIMEPackage.Contains(dev.IMEPackage.Trim());
                }
            }
        }

        public static bool SupportControlAndroid(AirDevice dev)
        {
            // Compares MAJORVERSION, not Version, with the control threshold.
            return dev.MAJORVERSION >= AirDictionary.VERSION_NAMBER_SUPPORT_CONTROL_ANDROID;
        }

        public static bool SupportRequestEncrypt(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_REQUEST_ENCRYPT;
        }

        /// <summary>
        /// 支持新版的webrtc流媒体服务
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportWebRTCBizDaemon(AirDevice dev)
        {
            // This check and the next one compare the device's BizdaemonVersion, not its app
            // build.
            return dev.BizdaemonVersion >= AirDictionary.VERSION_NUMBER_WEBRTC_BIZDAEMON;
        }

        /// <summary>
        /// 虚拟摄像头用
        /// </summary>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static bool SupportVDSCameraWebRTCBizDaemon(AirDevice dev)
        {
            return dev.BizdaemonVersion >= AirDictionary.VERSION_NUMBER_VCS_CAMERA;
        }

        public static string GetCryptoType(AirDevice dev)
        {
            return dev.Version >= AirDictionary.VERSION_NUMBER_REQUEST_ENCRYPT ? "com.airdroid.crypto.AESCrypto" : "com.airdroid.crypto.AESCrypto";
        }

        /// <summary>
        /// 把PC端的语言转成Android反馈端需要的语言格式
        /// </summary>
        /// <param name="strPCLanguageName"></param>
        /// <returns></returns>
        public static string ConvertLanguageName(string strPCLanguageName)
        {
            // Maps PC language constants to short codes, with German mapping to ge. Any language
            // not listed, including null, falls back to en.
            switch (strPCLanguageName)
            {
                case AirDictionary.Language_ZhHans:
                    return "sc";
                case AirDictionary.Language_ZhHant:
                    return "tc";
                case AirDictionary.Language_En:
                    return "en";
                case AirDictionary.Language_Jp:
                    return "jp";
                case AirDictionary.Language_Kr:
                    return "kr";
                case AirDictionary.Language_fr:
                    return "fr";
                case AirDictionary.Language_De:
                    return "ge";
                case AirDictionary.Language_pt:
                    return "pt";
                case AirDictionary.Language_Es:
                    return "es";
                case AirDictionary.Language_Ru:
                    return "ru";
                case AirDictionary.Language_Ar:
                    return "ar";
                default:
                    return "en";
            }
        }

        public static string ConvertLanguageNameToCountry(string strPCLanguageName)
        {
            // Country codes for the same languages; unknown languages fall back to US.
            switch (strPCLanguageName)
            {
                case AirDictionary.Language_ZhHans:
                    return "CN";
                case AirDictionary.Language_ZhHant:
                    return "TW";
                case AirDictionary.Language_En:
                    return "US";
                case AirDictionary.Language_Jp:
                    return "JP";
                case AirDictionary.Language_Kr:
                    return "KR";
                case AirDictionary.Language_fr:
                    return "FR";
                case AirDictionary.Language_De:
                    return "DE";
                case AirDictionary.Language_pt:
                    return "PT";
                case AirDictionary.Language_Es:
                    return "ES";
                case AirDictionary.Language_Ru:
                    return "RU";
                case AirDictionary.Language_Ar:
                    return "AR";
                default:
                    return "US";
            }
        }

        /// <summary>
        /// 把PC端的语言转成网站需要的语言格式，其实就是全称
        /// </summary>
        /// <param name="strPCLanguageName"></param>
        /// <returns></returns>
        public static string ConvertOfficialWebSiteLanguage(string strPCLanguageName)
        {
            switch (strPCLanguageName)
            {
                case AirDictionary.Language_ZhHans:
                    return strPCLanguageName;
                case AirDictionary.Language_ZhHant:
                    return strPCLanguageName;
                case AirDictionary.Language_En:
                    return strPCLanguageName;
                case AirDictionary.Language_Jp:
                    return strPCLanguageName;
                case AirDictionary.Language_Kr:
                    return strPCLanguageName;
                default:
                    return strPCLanguageName;
            }
        }

        /// <summary>
        /// 判断返回的字符串JSON是否为{"result":1}
        /// </summary>
        /// <param name="strResult"></param>
        /// <returns></returns>
        public static bool IsStatSuccess(string strResult)
        {
            try
            {
                // True when the reply has all three of verified, codeandmessage and action_code,
                // or when its result field reads 1. The text is deserialized again for each test.
                // Text that isn't a JSON object, or that lacks result in the second test, throws
                // and gives false.
                if (((JsonObject)AirJsonUtil.DeserializeJsonToObject(strResult)).ContainsKey("verified") && ((JsonObject)AirJsonUtil.DeserializeJsonToObject(strResult)).ContainsKey("codeandmessage") && ((JsonObject)AirJsonUtil.DeserializeJsonToObject(strResult)).ContainsKey("action_code"))
                {
                    return true;
                } else

                    if (((JsonObject)AirJsonUtil.DeserializeJsonToObject(strResult))["result"].ToString().Equals("1"))
                    {
                        return true;
                    }

                return false;
            }
            catch
            {
                return false;
            }

        }

        public static int GetSererApiResultCode(string strResult)
        {
            try
            {
                // Returns 0 when the text has no readable result field.
                return AirJsonUtil.DeserializeGetObjectField<int>(strResult, AirDictionary.JSON_RESULT);
            }
            catch
            {
                return 0;
            }
        }

        /// <summary>
        /// 解析我们服务器的返回信息
        /// </summary>
        /// <param name="strResult"></param>
        /// <returns></returns>
        public static bool IsFromDeviceSuccessWithResult1(string strResult)
        {
            // Null or empty text is rejected before parsing. Otherwise the result is true only
            // when result equals AirDictionary.RESULT_SUCCESS.
            if (!string.IsNullOrEmpty(strResult))
            {
                try
                {
                    return AirJsonUtil.DeserializeGetObjectField<int>(strResult, AirDictionary.JSON_RESULT) == AirDictionary.
                        RESULT_SUCCESS;
                }
                catch
                {
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

        public static bool IsFromDeviceSuccess(string strResult)
        {
           
            try
            {
                // Same test without the empty-text check; any exception during parsing gives
                // false.
                return AirJsonUtil.DeserializeGetObjectField<int>(strResult, AirDictionary.JSON_RESULT) == AirDictionary.RESULT_SUCCESS;

            }
            catch
            {
                return false;
            }


        }

        public static string AppendQueryString(string strUrl, string strQueryString)
        {
            // An empty query leaves the URL as it is. Otherwise the query is joined with
            // AirDictionary.AMARK when the URL already contains AirDictionary.QMARK, and with
            // QMARK when it does not.
            if (strQueryString != string.Empty)
            {
                if (strUrl.Contains(AirDictionary.QMARK))
                {
                    return strUrl + AirDictionary.AMARK + strQueryString;
                }
                else
                {
                    return strUrl + AirDictionary.QMARK + strQueryString;
                }
            }
            else
                return strUrl;
        }

        /// <summary>
        /// 统计AirStart错误代码
        /// </summary>
        /// <param name="ar"></param>
        public static void CommonLogException(string strLog, string strFunction)
        {
            // Writes a warning to the file log in the form function::message.
            AirLogger.Log(AirLogger.Level.Warn, "Exception", AirLogger.Target.File, strFunction + "::" + strLog);
        }

        /// <summary> 
        /// 获取操作系统的版本号
        /// </summary>
        /// <returns>操作系统的版本号</returns>
        public static string GetOsVersion()
        {
            try
            {
                // Four-part version text of Environment.OSVersion.Version; if that throws, the
                // error is logged and an empty string is returned.
                return Environment.OSVersion.Version.ToString();
            }
            catch (Exception ex)
            {
                AirLogger.Log(AirLogger.Level.Error, "GetOsVersion", AirLogger.Target.File, ex.StackTrace);
                AirHelper.CommonLogException( ex.ToString(), "GetOsVersion");
                return "";
            }
        }

        /// <summary>
        /// 获取硬盘SN
        /// </summary>
        /// <returns></returns>
        public static string GetDiskSN()
        {
            //用 C盘 当作为序列码
            // Where the system has no such call (Mono on Linux), there is no disk handle.
            SafeFileHandle devHandle = null;
            // No access rights are requested (0), which is enough to send the storage query below.
            // Where kernel32 or CreateFile can't be found, the exception is swallowed and
            // devHandle stays null.
            try { devHandle = CreateFile(@"\\.\C:", 0, FileShare.ReadWrite, IntPtr.Zero, FileMode.Open, FileOptions.None, IntPtr.Zero); }
            catch (Exception e) when (e is DllNotFoundException || e is EntryPointNotFoundException) { }

            if (devHandle != null && !devHandle.IsInvalid)
            {
                Byte[] buffer = new byte[10000];
                // IOCTL_STORAGE_QUERY_PROPERTY with a zeroed query (StorageDeviceProperty, standard
                // query) fills the buffer with the disk's descriptor, its serial number among it.
                int intReturned;
                DeviceIoControl(devHandle, 0x2D1400, new byte[12], 12, buffer, buffer.Length, out intReturned, IntPtr.Zero);

                // The whole 10000-byte buffer is Base64-encoded, giving 13336 characters however
                // short the descriptor is. GetLoginReq and AutoLogin then hash this text with
                // GetMd5.
                string serialNumber = Convert.ToBase64String(buffer);
                return serialNumber;
            }
            else
            {
                // A failed open gives an empty string rather than an exception.
                return string.Empty;
            }
        }

        /// <summary>The lower-case MD5 hex of this PC's unique id.</summary>
        public static string GetUniqueIDHexMd5()
        {
            // The MD5 is taken over GetUniqueID's volume-serial text.
            return quameVik.CoreFoundation.Common.GetMd5Hex(GetUniqueID());
        }

        /// <summary>
        /// 获取Unique ID
        /// </summary>
        /// <returns>Unique ID</returns>
        public static string GetUniqueID()
        {
            int intVolSerial = 0;
            string strReturn = null;

            bool blnHasVolume = false;
            // Only the serial number is requested. A false return or a missing kernel32 entry
            // leaves blnHasVolume false, and the method then returns null.
            try { blnHasVolume = GetVolumeInformation("C:\\", null, 0, ref intVolSerial, 0, 0, null, 0); }
            catch (Exception e) when (e is DllNotFoundException || e is EntryPointNotFoundException) { }

            if (blnHasVolume)
            {
                // Lower-case hex without leading zeros: serial 0x00AB12CD gives ab12cd, and a
                // negative int such as -1 gives ffffffff.
                strReturn = intVolSerial.ToString("X").ToLower();
            }

            return strReturn;
        }

        /// <summary>
        /// 判断线程是否已停止
        /// </summary>
        /// <param name="thd">指定的线程</param>
        /// <returns>若线程已停止真，否则为假</returns>
        public static bool IsThreadStopped(Thread thd)
        {
            try
            {
                // A null thread counts as not stopped; only a non-null thread that is no longer
                // alive gives true.
                if (thd != null && !thd.IsAlive)
                    return true;

                return false;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// 获取当前的版本号
        /// </summary>
        /// <returns></returns>
        public static int GetVersionNumber()
        {
            return AirDictionary.VERSION_NUMBER;
        }

        /// <summary>
        /// 判断是否为开发模式
        /// </summary>
        /// <returns>是否</returns>
        public static bool IsDevelopMode()
        {
            return AirDictionary.IsDevelopMode();
        }
        public static bool IsTestMode()
        {
            return AirDictionary.IsTestMode();
        }

        /// <summary>
        /// 停止指定的线程
        /// </summary>
        /// <param name="thd">指定的线程</param>
        public static void StopThread(Thread thd)
        {
            if (thd != null && thd.IsAlive)
            {
                try
                {
                    thd.Abort();
                }
                catch
                {
                    thd.Resume();
                }
            }
        }

        /// <summary>
        /// 判断是否为安静模式
        /// </summary>
        /// <param name="notify">通知</param>
        /// <returns>是否</returns>
        public static bool IsSilentMode(AirNotify notify)
        {
            // Only notifications of type Msg count as silent.
            return AirNotifyType.Msg == notify.Type;
        }

        /// <summary>
        /// 判断是否为安静模式
        /// </summary>
        /// <returns>是否</returns>
        public static bool IsSilentMode()
        {
            return false;

        }

        public static bool IsKeyboard()
        {
            return true;
        }

        /// <summary>
        /// true 输入法有SETTEXT
        /// false 输入法没有SETTEXT
        /// </summary>
        /// <returns></returns>
        public static bool IsNewIme()
        {
            return true;
        }

        public static string GetMd5(string strKey)
        {
            // Each UTF-16 char is cast to a byte, keeping its low 8 bits, so for ASCII text this
            // equals the ASCII bytes. A null strKey throws here.
            byte[] arrKeyBytes = new byte[strKey.Length];

            for (int i = 0; i < strKey.Length; i++)
            {
                arrKeyBytes[i] = ((byte)strKey[i]);
            }

            byte[] arrMd5 = new MD5CryptoServiceProvider().ComputeHash(arrKeyBytes);

            StringBuilder sb = new StringBuilder();

            //如果出现为0
            foreach (byte b in arrMd5)
            {
                // Each byte becomes two lower-case hex digits, with a zero added below 16: 0x0A
                // gives 0a and 0xFF gives ff. The result is always 32 characters.
                if (((int)b) < 16)
                {
                    sb.Append("0" + Convert.ToString((int)b, 16));
                }
                else
                {
                    sb.Append(Convert.ToString((int)b, 16));
                }
            }

            return sb.ToString();
        }

        /// <summary>
        /// 生成文件夹结尾路径
        /// </summary>
        /// <param name="strPath"></param>
        /// <returns></returns>
        public static string AppendPhoneFolderEnd(string strPath)
        {
            // Wraps the path in the phone directory separator at both ends.
            return AirDictionary.PHONE_DIRECTORY_SEPERATOR + strPath + AirDictionary.PHONE_DIRECTORY_SEPERATOR;
        }

        /// <summary>
        /// 计算文件md5，大文件会崩，暂时废弃
        /// </summary>
        /// <param name="strFilePath"></param>
        /// <returns></returns>
        public static string GetHash(string strFilePath)
        {
            // AirDictionary.HashAlgorithmName must name an algorithm that HashAlgorithm.Create
            // knows, since there is no default fallback here as there is in GetFileHash.
            HashAlgorithm hash = HashAlgorithm.Create(AirDictionary.HashAlgorithmName);

            FileStream fs = File.Open(strFilePath, FileMode.Open, FileAccess.Read, FileShare.Read);

            byte[] buffer = hash.ComputeHash(fs);

            fs.Close();

            return BitConverter.ToString(buffer).Replace("-", "");
        }

        /// <summary>
        /// 检查是否足够多次的运行airdroid了
        /// </summary>
        /// <returns></returns>
        public static bool CheckRunAirDroidVersions()
        {
            // True once the login count kept by AirCheckIcon reaches
            // AirDictionary.CHECK_ALERT_LOGIN_COUNT.
            if (AirCheckIcon.LoginCount >= AirDictionary.CHECK_ALERT_LOGIN_COUNT)
                return true;

            return false;
        }

        /// <summary>
        /// 判断文件是否被占用，这个函数只能对本地文件占用情况判断准确
        /// </summary>
        /// <param name="exception"></param>
        /// <returns></returns>
        public static bool IsFileLocked(Exception exception)
        {
            // BigI要用
            var errorCode = Marshal.GetHRForException(exception) & ((1 << 16) - 1);
            // Compares the low 16 bits of the exception's HRESULT. For an HRESULT built from a
            // Win32 error, those bits hold that error code, so 0x80070020 gives 32.
            return errorCode == 32 || errorCode == 33;
        }

        /// <summary>
        /// 对文件是否被使用进行严格判断
        /// 来判断文件是否被立即打开的方法，有的软件是单实例的，如果打开了那么没有表现出检测到文件占用的情况
        /// </summary>
        /// <param name="fileName"></param>
        /// <returns></returns>
        public static bool IsFileInUse(string fileName)
        {
            bool open = false;

            // FileMode.OpenOrCreate creates an empty file when none exists, so checking a missing
            // path leaves a file behind. FileShare.None makes the open fail with IOException while
            // any other handle is open on the file.
            try
            {
                //作用和FILESHARE.NONE相同
                //多线程下载，操作同一个文件，数据流是单线程的
                FileStream fs = new FileStream(fileName, FileMode.OpenOrCreate, FileAccess.Write, FileShare.None);
                fs.Close();
            }
            catch (IOException exception)
            {
                // Only an IOException counts as in use. An access-denied error, for example on a
                // read-only file, does not.
                open = true;
            }
            catch (UnauthorizedAccessException)
            {
            }

            return (open || IsFileLocked(new Exception()));
        }

        /// <summary>
        /// 目录中是否有占用文件
        /// </summary>
        /// <param name="strDirectoryPath">目录名字</param>
        /// <param name="strInUseFileName">被占用的文件</param>
        /// <returns>是否</returns>
        public static bool IsDirectoryInUsed(string strDirectoryPath, out string strInUseFileName)
        {
            string strOnlyDirectoryPath;

            // A file path is reduced to its directory, so every file beside it is scanned.
            if (File.Exists(strDirectoryPath))
            {
                strOnlyDirectoryPath = Path.GetDirectoryName(strDirectoryPath);
            }
            else
            {
                strOnlyDirectoryPath = strDirectoryPath;
            }

            DirectoryInfo info = new DirectoryInfo(strOnlyDirectoryPath);

            // Only files directly in the directory are tested, and the first one in use is
            // reported. Subdirectories are not searched.
            foreach (FileInfo file in info.GetFiles())
            {
                if (IsFileInUse(file.FullName))
                {
                    strInUseFileName = file.FullName;

                    return true;
                }
            }

            strInUseFileName = null;

            return false;
        }

        /// <summary>
        /// 判断目录可以写入
        /// </summary>
        /// <param name="strDirectoryPath">要写入的目录</param>
        /// <returns>是否写入</returns>
        public static bool IsDirectoryCanWrite(string strDirectoryPath)
        {
            // Probes by creating and deleting a file with a fixed name, so an existing file of
            // that name is truncated and then removed.
            string strPath = Path.Combine(strDirectoryPath, "feineimochiimo.txt");

            AirLogger.Log(AirLogger.Level.Info, "RECEIVE-DIRECTORY", AirLogger.Target.File, strPath);

            try
            {
                File.Create(strPath).Close();
                File.Delete(strPath);

                return true;
            }
            catch
            {
                // Cleanup after a failure. An exception from this Delete is not caught and reaches
                // the caller.
                if (File.Exists(strPath))
                {
                    File.Delete(strPath);
                }

                return false;
            }
        }

        /// <summary>
        /// 打开官方WEB页面
        /// </summary>
        /// <param name="strUrl"></param>
        public static void OpenOfficialWeb(string strUrl)
        {
            try
            {
                // Process.Start with a URL relies on the shell to open it in the default browser.
                // Failures are logged, not thrown.
                Process.Start(strUrl);
            }
            catch (Exception e)
            {
                AirHelper.CommonLogException(e.ToString(), "OpenOfficialWeb");
            }
        }

        /// <summary>
        /// 克隆图片的方法
        /// </summary>
        /// <param name="primary"></param>
        /// <returns></returns>
        public static Image ImageClone(Image primary)
        {
            try
            {
                using (var ms = new MemoryStream())
                {
                    // The image is re-encoded in its own format and decoded again, so the result
                    // doesn't share the original's pixel data. Any failure returns null.
                    primary.Save(ms, primary.RawFormat);
                    return Image.FromStream(ms);
                }
            }
            catch
            {
                return null;
            }
        }

        /*
         * 图片克隆在此方法时会报错
         */
        public static Image ImageMemoryClone(Image primary)
        {
            try
            {
                // Clones, encodes the clone as PNG and decodes that, so the copy has PNG as its
                // raw format. Any failure gives null.
                var image = (Image)primary.Clone();

                var mem = new MemoryStream();

                image.Save(mem, ImageFormat.Png);
                image.Dispose();

                var bitmap = (Image)Image.FromStream(mem);
                mem.Dispose();
                return bitmap;
            }
            catch (Exception e)
            {
                return null;
            }
        }

        public static bool ＣanTranscribe()
        {
            // Defers to CommonProvider.Current. The method's first letter is a full-width Ｃ, so
            // callers must use that exact character.
            return CommonProvider.Current.CanTranscribe();
        }

        /// <summary>
        /// 将列表解析成组合词
        /// </summary>
        /// <param name="lst"></param>
        /// <param name="strSeperation"></param>
        /// <returns></returns>
        public static string ConvertListToString(List<string> lst, string strSeperation)
        {
            string strReturn = "";

            foreach (string str in lst)
            {
                strReturn += str + strSeperation;
            }

            // Every item gets the separator appended, then the trailing one is removed. [a, b, c]
            // with ", " gives "a, b, c", and an empty list gives an empty string.
            if (strReturn.EndsWith(strSeperation))
            {
                strReturn = strReturn.Substring(0, strReturn.Length - strSeperation.Length);
            }

            return strReturn;
        }

        /// <summary>
        /// 获取指定字符串最大支持的字数，字母是7个算一个算全角，字符是14个算一个
        /// </summary>
        /// <param name="strContent"></param>
        /// <returns></returns>
        public static int GetSMSCount(string strContent, out int intWordLeft, out int intMaxCharCount)
        {
        
                        intWordLeft = 0;
                intMaxCharCount = 0;
            return 1;
        }

        /// <summary>
        /// 判断多语言文件能否被FNS拜访
        /// </summary>
        /// <returns></returns>
        public static bool CanCheckSpell()
        {
            // True only when the current UI language is AirDictionary.Language_En.
            return AirDictionary.CurrentLanguage.Equals(AirDictionary.Language_En);
        }

        public static bool HasNotSymbol(string strWord)
        {
            // True for a non-empty word containing a hyphen.
            return !string.IsNullOrEmpty(strWord) && strWord.Contains("-");
        }

        /// <summary>
        /// 拼接旧的关于页面的URL
        /// </summary>
        /// <param name="strUrl"></param>
        /// <param name="timeStampHelper"></param>
        /// <returns></returns>
        public static string AppendGUIDToUrl(string strUrl, ITimeStampHelper timeStampHelper)
        {
            StringBuilder sbUrlInfo = new StringBuilder();
            // The query values are appended without URL encoding. GetUniqueID contributes an empty
            // mac value when the volume serial is unavailable.
            sbUrlInfo.Append(AirDictionary.UID + AirDictionary.EQ + timeStampHelper.GetUserID());
            sbUrlInfo.Append(AirDictionary.AMARK + AirDictionary.OSV + AirDictionary.EQ + GetOsVersion());
            sbUrlInfo.Append(AirDictionary.AMARK + AirDictionary.OSD + AirDictionary.EQ + AirDictionary.DEVICE_TYPE);
            sbUrlInfo.Append(AirDictionary.AMARK + AirDictionary.VERSION + AirDictionary.EQ + Application.ProductVersion.ToString());
            sbUrlInfo.Append(AirDictionary.AMARK + AirDictionary.MACKEY + AirDictionary.EQ + GetUniqueID());

            return AppendQueryString(strUrl, sbUrlInfo.ToString());
        }

        /// <summary>
        /// 添加参数到URL中
        /// </summary>
        /// <param name="strUrl"></param>
        /// <param name="strParaName"></param>
        /// <param name="strParaValue"></param>
        /// <returns></returns>
        public static string AppendParaToUrl(string strUrl, string strParaName, string strParaValue)
        {
            // Unlike AppendQueryString, this always appends, even when the value is empty.
            if (strUrl.Contains(AirDictionary.QMARK))
            {
                return strUrl + AirDictionary.AMARK + strParaName + AirDictionary.EQ + strParaValue;
            }
            else
            {
                return strUrl + AirDictionary.QMARK + strParaName + AirDictionary.EQ + strParaValue;
            }
        }

        public static void ExtractPathAndQueryFromUri(string strUri, out string strPath, out string strQuery)
        {
            // strUri must be absolute, or the Uri constructor throws. Query keeps its leading '?',
            // so a URI ending in /a/b?x=1 gives /a/b and ?x=1.
            Uri uri = new Uri(strUri);

            strPath = uri.AbsolutePath;
            strQuery = uri.Query;
        }

        /// <summary>
        /// 旧版的解密方法，在客服上传log的时候使用
        /// </summary>
        /// <param name="strData"></param>
        /// <param name="strRevisedKey"></param>
        /// <returns></returns>
        private static string DecryptString(string strData, string strRevisedKey)
        {
            return strData;
        }

        /// <summary>
        /// 解密推送主通道来往的信息
        /// </summary>
        /// <param name="str"></param>
        /// <param name="dev"></param>
        /// <returns></returns>
        public static string DecryptRemoteSupportString(string str, AirDevice dev)
        {
            return str;
        }

        /// <summary>
        /// 获取远程支持用的Des Key
        /// </summary>
        /// <param name="token"></param>
        /// <param name="len"></param>
        /// <returns></returns>
        public static string MakeRemoteSupportDesKeyPart(string token, int len)
        {
            // Pads or cuts the token to exactly len characters: abc with 8 gives abcfffff,
            // abcdefghij gives abcdefgh, and null or empty gives ffffffff.
            if (!string.IsNullOrEmpty(token))
            {
                if (token.Length > len)
                {
                    return token.Substring(0, len);
                }
                else
                {
                    return token + new string('f', len - token.Length);
                }
            }
            else
            {
                return new string('f', len);
            }
        }

        /// <summary>
        /// 生成远程支持的DES KEY
        /// </summary>
        /// <param name="key1"></param>
        /// <param name="key2"></param>
        /// <returns></returns>
        public static string MakeRemoteSupportDesKey(string key1, string key2)
        {
            string strKey = MakeRemoteSupportDesKeyPart(key1, 8) + MakeRemoteSupportDesKeyPart(key2, 8);
            // Both parts are 8 characters long, so 32 fives are put in front and the key is always
            // 48 characters.
            return new string('5', 48 - strKey.Length) + strKey;
        }

        /// <summary>
        /// 判断上一个账户是否有设备
        /// </summary>
        /// <param name="user"></param>
        /// <returns></returns>
        public static bool HasAndroidDevice(AirUser user)
        {
            // True when the user has at least one device.
            return user.DeviceCount > 0;
        }

        public static bool IsAboveWin7()
        {
            // Matches win8 or win10 exactly after pipes are removed. win7 appears only in
            // IsEqAboveWin7, where a contains test is used for it.
            return AirDictionary.OS_VERSIONS.Replace("|", "").Equals("win8") ||
                AirDictionary.OS_VERSIONS.Replace("|", "").Equals("win10");
        }

        public static bool IsEqAboveWin7()
        {
            return AirDictionary.OS_VERSIONS.Replace("|", "").Contains("win7")
                || AirDictionary.OS_VERSIONS.Replace("|", "").Equals("win8")
                || AirDictionary.OS_VERSIONS.Replace("|", "").Equals("win10");
        }

        /// <summary>
        /// 验证是否能在目录创建文件, 如果可以就把文件创建出来不做处理
        /// 如果不行，就把它重命名, 如果重命名也不行，就返回空
        /// </summary>
        /// <param name="strPath"></param>
        /// <returns></returns>
        public static string CreateNewPathOnPC(string strPath)
        {
            // A path ending in the NOMEDIA name gives null without touching the disk. A null or
            // empty path gives an empty string at the end.
            if (!string.IsNullOrEmpty(strPath) && strPath.ToLower().EndsWith(AirExtType.NOMEDIA))
            {
                return null;
            }

            if (!string.IsNullOrEmpty(strPath))
            {
                string path = Path.GetDirectoryName(strPath);

                // The probe file name adds DateTime.Now.Ticks to dodo, making a clash with an
                // existing file unlikely. Creating and deleting the file tests write access to the
                // directory.
                string strTempFil = Path.Combine(path, "dodo" + DateTime.Now.Ticks );

                try
                {
                    File.Create(strTempFil).Close();
                    File.Delete(strTempFil);
                }
                catch
                {
                    AirHelper.CommonLogException("", "CreateNewPathOnPC");
                    //创建临时文件的时候反而出错了

                    string strFinalPath;
                    AirFileArgs file = new AirFileArgs(Path.Combine(AirPath.PathData.CRASH_FILE, path.Substring(path.IndexOf(':') + 1)),Path.GetFileName(path));
                    AirHelper.CheckFileExist(file);
                    strFinalPath = path;
                    return strFinalPath;

                }

                // A writable directory returns the path unchanged.
                return strPath;

            }

            return "";
        }

        public static string CreateNewPathOnPhone(AirDevice dev, string strPath)
        {
            return strPath;
        }

        /// <summary>
        /// 获取iphone 目录
        /// </summary>
        /// <param name="strPath"></param>
        /// <returns></returns>
        public static string GetiPhoneDirectory(string strPath)
        {
            string strDir;
            // Returns everything before the last slash: /a/b/c.jpg gives /a/b, while c.jpg and
            // /c.jpg give an empty string.
            if (strPath == string.Empty)
            {
                strDir = string.Empty;
            }
            else
            {
                int iLastIndex = strPath.LastIndexOf('/');
                if (iLastIndex == -1)
                {
                    strDir = string.Empty;
                }
                else
                {
                    strDir = strPath.Substring(0, iLastIndex);
                }
            }
            return strDir;
        }

        public static void DowWebPackage(string strDowUrl, string strDowHash)
        {
            // Only Simplified Chinese, Traditional Chinese and English have a package file name;
            // for other languages nothing happens.
            string strWebUrl = MkZipUrl(strDowUrl);

            if (AirDictionary.CurrentLanguage == AirDictionary.Language_ZhHans)
            {
                AirHelper.DowWebPackage(strWebUrl, strDowHash, AirDictionary.STR_ZH_WEB_ZIP_NAME);
            }
            else if (AirDictionary.CurrentLanguage == AirDictionary.Language_ZhHant)
            {
                AirHelper.DowWebPackage(strWebUrl, strDowHash, AirDictionary.STR_HANT_WEB_ZIP_NAME);
            }
            else if (AirDictionary.CurrentLanguage == AirDictionary.Language_En)
            {
                AirHelper.DowWebPackage(strWebUrl, strDowHash, AirDictionary.STR_EN_WEB_ZIP_NAME);
            }

        }

        public static void DowWebPackage(string strDowUrl, string strDowHash, string strWebFile)
        {
            // The target path is the update folder plus the language package name.
            AirFileArgs file = new AirFileArgs(AirPath.PathUpdate.ZIP_UPDATE_DIR + strWebFile);
            file.FileLength = 0;
            file.TargetPhonePath = AirPath.PathUpdate.ZIP_UPDATE_DIR + strWebFile;
            file.DownURL = strDowUrl;
            file.IsProtocol = false;
            // A name clash at the target is resolved by CheckFileExist's renaming.
            file.CreateFileMethod = AirHelper.CheckFileExist;
            // The completion callback calls Start(null) on the server object it receives.
            file.EndExec = (args, producer, server) => { server.Start(null); };

            file.CheckSumRequired = strDowHash;
        }

        /// <summary>
        /// 获取缩略图宽度、高度
        /// </summary>
        /// <param name="strImagePath"></param>
        /// <returns></returns>
        public static Size GetImageSize(string strImagePath)
        {
            // Width is fixed at 180, and height is scaled with integer division: 800x600 gives
            // 180x135, and 1000x333 gives 180x59.
            using (FileStream fs = File.Open(strImagePath, FileMode.Open, FileAccess.Read))
            {
                Image img = Image.FromStream(fs);

                return new Size(180, img.Height * 180 / img.Width);
            }
        }

        public static Image GetQRCode(string strContent, int intPixelsPerMudel = 7)
        {

                        return null;
        }

        /**
         *检查是否重复安装appPath
         * */
        private static FileStream _instanceLock;

        // The first copy of a program holds a lock on a file named after its path for as long as it runs.
        public static bool CheckExistOtherInstance(string appPath)
        {
            // The lock file lives in the temp folder and is named after the program file plus the
            // hex hash code of the lower-cased path, so copies at different paths get different
            // files. The name matches across processes only where string.GetHashCode is not
            // randomized per process, as on .NET Framework.
            string lockFile = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(appPath) + "_" + ((uint)appPath.ToLowerInvariant().GetHashCode()).ToString("x") + ".lock");
            // OpenOrCreate with ReadWrite sharing lets every instance open the same file;
            // exclusivity comes from the byte-range lock, not from the open.
            FileStream fs = new FileStream(lockFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite);
            try
            {
                // Locks the first byte, and Lock throws IOException if another handle holds it. On
                // Windows this also happens for a second call within the same process, since each
                // call opens its own handle.
                fs.Lock(0, 1);
            }
            catch (IOException)
            {
                // The failed stream is closed, and the existing lock holder is reported as another
                // instance.
                fs.Dispose();
                return true;
            }
            // The stream is kept in a static field so it stays open, and the lock stays held, for
            // the life of the process.
            _instanceLock = fs;
            return false;
        }

        public static bool IsSupportBluetooth()
        {
            try
            {
                const BindingFlags GET_PROPERTY = BindingFlags.DeclaredOnly
                | BindingFlags.Public | BindingFlags.NonPublic
                | BindingFlags.Static | BindingFlags.Instance;
                object stack = BluetoothServices.GetStack(false, false, true, false);
                // Reads IsEnabled by reflection from the type that GetAccessibilityLogic returns,
                // against the stack object. Any failure, such as a missing radio or property,
                // gives false.
                return (bool)BluetoothServices.GetAccessibilityLogic().GetProperty("IsEnabled", GET_PROPERTY).GetValue(stack, new object[0]);
            }
            catch (Exception e)
            {          
                return false;
            }
        }

        public static string GetBlueToothVersion()
        {
            try
            {
                // Text of the radio's LmpVersion enum value. No radio, or any error, gives an
                // empty string.
                LmpVersion version = BluetoothRadio.PrimaryRadio.LmpVersion;
                return version.ToString();
            }
            catch
            {
                return String.Empty;
            }
        }
        public static string GetBlueToothName()
        {
            try
            {
                BluetoothRadio myRadio = BluetoothRadio.PrimaryRadio;
                return myRadio.Name;
            }
            catch
            {
                return String.Empty;
            }
        }
        public static Boolean IsBlueToothVersionGE42()
        {
            if (IsSupportBluetooth())
            {
                try
                {
                    // True only when the radio reports exactly LmpVersion.v4_0. Any other version,
                    // no Bluetooth support, or an error gives false.
                    return BluetoothRadio.PrimaryRadio.LmpVersion == LmpVersion.v4_0;
                }
                catch
                {
                    return false;
                }
            }

            return false;
        }

        /// <summary>
        /// Plain wrapper over cursorShown, which starts true. It does not touch CursorShownCount.
        /// </summary>
        public static bool CursorShown
        {
            get
            {
                return cursorShown;
            }
            set
            {
                cursorShown = value;
            }
        }

        public static void SetVolumn(int volumn)
        {
        }
    }
}
