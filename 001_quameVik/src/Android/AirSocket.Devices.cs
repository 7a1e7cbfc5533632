/*
 * Links a phone (an AirDevice) and carries requests to it. LinkDeviceEx tries the LAN address
 * through ThreadLinkLAN, then the relay path through ThreadLinkWAN, then a USB port forward. Only
 * when the device then counts as online does LinkDataService open its WebSocket and send the
 * hello. GetDataFromPhone and GetImageFromPhone choose the LAN address or the data address from
 * the same DeviceStatus, and the HTTP requests here to the phone all end in RequestPhoneBytes,
 * which turns any failure into null. Messages the phone sends on its WebSocket reach Recv, and
 * push-channel messages reach OnMessageReceived. Account calls (bind, unbind, friends, membership,
 * nickname, token refresh) go to the account server and update the signed-in AirUser.
 */
using System.Collections.Generic;
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Net.WebSockets;
using System.Windows.Forms;
using System.Drawing;
using System.Data.SQLite;
using System.Timers;
using System.Web;
using System.Security.Cryptography;
using QRCoder;
using NAudio.Wave;
using System.Collections.Specialized;
using System.Runtime.CompilerServices;
using WebSocket4Net;
using SuperSocket.ClientEngine;
using InTheHandBt = InTheHand.Net;
using NLog;
using jmdns;

using quameVik.CoreFoundation;
using quameVik.Android;
using quameVik.DeviceManagement;

namespace quameVik.Android
{
    #region AirDroid Socket

    // Socket封装类 - 处理AirDroid与Android设备的Socket通信
    // 这个类是AirDroid与Android设备通信的核心，负责底层Socket连接和消息传输  
    public partial class AirSocket
    {
        public static AirSocketResult GetSocketResult(Socket client, ref String strErrInfo, AirFileArgs args)
        {
            return null;
        }

        /// <summary>
        /// Sends the text args.Name to args.Device; args.Status tells whether it arrived.
        /// </summary>
        public void SendTextBySocket(AirFileArgs args)
        {
            JsonObject package = new JsonObject();
            package.set("type", "text");
            // SocketTransferText returns false both for an empty text and for a phone that did not
            // answer or did not report result 1, so NetworkError covers all three cases;
            // DownloadSucceed means the phone confirmed the text.
            args.Status = SocketTransferText(package, args.Name, args) ? TaskState.DownloadSucceed : TaskState.NetworkError;
            // Status is set before OnFileMsg so that the report carries the outcome.
            OnFileMsg(args);
        }

        private string SerializeParaToJson(AirDevice dev, String id, string type, string cmd, string body, string signature, long date, string secret, string token, AirFileArgs airArgs, string fingerprint)
        {
            return null;
        }

        // 生成边界
        public static string RandomBoundary()
        {
            return null;
        }

        /// <summary>
        /// 生成提交流
        /// </summary>
        /// <param name="uploadProgress">上传的流</param>
        /// <param name="boundary">mime边界</param>
        /// <param name="formData">多部分表单数据</param>
        /// <param name="fileName">文件名</param>
        /// <returns>组合的边界流</returns>
        private static Stream GetPostStream(Stream uploadProgress, String boundary, NameValueCollection formData, String fileName)
        {
            return null;
        }

        // 用socket跟设备传输文件    
        public string PostFileWithBoundary(string url, NameValueCollection formData, string fileName, AirFileArgs args)
        {
            return null;
        }

        private bool SocketTransferFile(JsonObject AirDroidPackage, String strFilePath, AirFileArgs args)
        {
            // The file (or folder) goes to the package's path on the phone; args follows it, summed
            // over the files of a folder, and each step is reported through FileMsg.
            AirMobileData data = args.Device.MobileData ?? new AirMobileData(args.Device);
            // strOnPhone starts as the package's target path and is passed by ref, so CopyToPhone
            // may change it.
            string strOnPhone = AirDroidPackage.get("path");
            List<string> listDone = new List<string>();
            bool blnCancel = false;
            // Bytes of the files already finished. Each progress report adds the current file's
            // TransSize to it, so RecieveSize keeps growing across a folder's files. Example: once
            // a 100-byte file is done, lngDone is 100, and 40 bytes into the next file RecieveSize
            // is 140.
            long lngDone = 0;
            // e describes an upload from strFilePath to strOnPhone, and CopyToPhone returns its
            // error text through it.
            DataTransferEventArgs e = new DataTransferEventArgs(strOnPhone, strFilePath) { IsUpload = true };
            bool blnOK = data.CopyToPhone(strFilePath, null, ref strOnPhone, (s, t) =>
            {
                args.RecieveSize = lngDone + t.TransSize;
                // Average bytes per second since StartTime. Math.Max keeps the divisor at 1 ms or
                // more, so a report at the very start cannot divide by zero. Example: 140 bytes
                // after 0.5 s gives 280.
                args.Speed = (long)(args.RecieveSize / Math.Max((DateTime.Now - args.StartTime).TotalSeconds, 0.001));
                // When the current file is complete, its size moves into lngDone, so the next
                // file's progress counts on top of it.
                if (t.TransSize >= t.FileSize)
                    lngDone += t.FileSize;
                OnFileMsg(args);
                // Each report hands args.Cancel back to t.Cancel; this is the path by which a
                // cancel set on args reaches CopyToPhone.
                t.Cancel = args.Cancel;
            }, ref listDone, ref blnCancel, e);
            // The copy's error text arrives through e, not through the return value, and is copied
            // to args for the caller.
            args.ErrMsg = e.ErrorMsg;
            return blnOK;
        }

        private bool SocketTransferFileFromBFS(JsonObject AirDroidPackage, JsonObject fmd, String strFileKey, AirFileArgs args)
        {
            return true;
        }

        private bool SocketTransferText(JsonObject AirDroidPackage, string strTextContent, AirFileArgs args)
        {
            NameValueCollection postData = new NameValueCollection();
            postData.Add("text", strTextContent);
            // A null or empty text is never sent and counts as failure. Otherwise the text is
            // posted as the form field "text", so the request gets GetDataFromPhone's retry and
            // relink.
            string strRet = string.IsNullOrEmpty(strTextContent) ? null : GetDataFromPhone(args.Device, "/sdctl/file/text/", postData);
            // Only an answer whose JSON result equals 1 counts as delivered.
            return strRet != null && JsonParser.ParseString(strRet).getInt("result") == 1;
        }

        private bool IsValidPath(string strPath)
        {
            return true;
        }

        public bool GetCloudDownload(Object objData)
       {
            return true;
        }

        private void AssignDownloadJson(JsonObject dictJO, AirCloudDownloadInfo.ConvertHandler convertHandler)
        {
        }

        public bool ResponseCloudDownload(Object objData)
       {
            return true;
        }

        public bool BatchResponseCloudDownload(Object objData)
        {
            return true;
        }

        public string GetAutoLoginWebUrl()
        {
            return null;
        }

        public String GetToken()
        {
            return null;
        }

        /// <summary>
        /// 通过 HTTP GET 方法获取数据后返回
        /// </summary>
        public String AirGetString(string url, int timeoutSecond)
        {
            return null;
        }

        public String AirGetStringIgnoreJwtToken(string url, int timeoutSecond)
        {
            return null;
        }

        public String AirGetString(string url, int timeoutSecond, AirServerRequestErrorArgs err)
        {
            return null;
        }

        public bool SendDataToServer(string strUrl, string strData)
        {
            return true;
        }

        public void GetPhoneDataPermission(AirDevice dev)
        {
          
        }

        // The timer of a token (obj, its JwtInfo) ran out: the user's token is refreshed.
        public void RefreshJwtTokenForThread(object obj)
        {
            // RefreshJwtToken's bool is not used here.
            RefreshJwtToken();
        }

        /// <summary>
        /// Trades the user's refresh token for a new token (UserBase.GetUserToken); the new one is
        /// the user's from now on. False when no one is signed in or the server refused.
        /// </summary>
        public bool RefreshJwtToken()
        {
            // mUser is read once into a local, so the whole refresh works on one user even if
            // mUser changes meanwhile.
            AirUser user = mUser;
            JwtInfo jwt = user == null ? null : user.Jwt.BizJwtInfo;
            ServerArgs<JwtInfo> arg = UserBase.GetUserToken(jwt);
            // A missing reply, a code other than 1, missing data or an empty utoken each return
            // false and leave the user's tokens as they were.
            if (arg == null || arg.Code != 1 || arg.Data == null || string.IsNullOrEmpty(arg.Data.utoken))
                return false;
            // The new JwtInfo takes the old token's RefreshUrl, since the reply is stored in place
            // of the old token.
            arg.Data.RefreshUrl = jwt.RefreshUrl;
            // One object becomes both the biz token and the default token.
            user.Jwt.BizJwtInfo = user.Jwt.DefaultJwtToken = arg.Data;
            user.JwtToken = arg.Data.utoken;
            user.JwtTokenExpire = arg.Data.utoken_expired;
            // The refresh token is replaced only when the server sent a new one; otherwise the old
            // one is kept for the next refresh.
            if (!string.IsNullOrEmpty(arg.Data.urefresh_token))
                user.JwtRefreshToken = arg.Data.urefresh_token;
            return true;
        }


        /// <summary>
        /// 获取收藏信息（多线程请求，不阻塞UI线程）
        /// </summary>
        public bool GetFavouriteThread(object para)
        {
            return true;
        }

        /// <summary>
        /// 从b/s获取收藏信息
        /// </summary>
        public bool GetFavourite()
        {
            return true;
        }

        /// <summary>
        /// 上传收藏信息（多线程请求，不阻塞UI线程）
        /// </summary>
        public bool UpdateFavouriteThread(object para)
        {
            return true;
        }

        /// <summary>
        /// 从上传收藏信息到b/s服务器
        /// </summary>
        public bool UpdateFavourite()
        {
            return true;
        }

        /// <summary>
        /// 从用户数据服务器获取设备状态
        /// </summary>
        public bool CheckAllDeviceStatus(object objData)
        {
            return true;
        }

        public void CheckAllDeviceStatusForThreadPool(object objData)
        {
        }

        /// <summary>
        /// 从用户数据服务器获取设备状态
        /// </summary>
        public bool CheckOneDeviceStatus(object objData)
        {
            return true;
        }

        public void CheckOneDeviceStatusForThreadPool(object objData)
        {
        }


        public bool InitFileEvent(Object objData)
        {
            return true;
        }

        // 检查设备可用性     
        // The LAN address first, else through the relay (the phone woken and its data address
        // looked up); then the device's WebSocket is opened. True once the phone answered and the
        // WebSocket is open; the device is then LAN or WAN, else OFFLINE.
        public bool LinkDeviceEx(AirDevice dev, AirLinkDeviceType linkType)
        {
            if (dev == null)
                return false;
            AirLinkDeviceInfo info = new AirLinkDeviceInfo { Device = dev, DeviceID = dev.DeviceID, StartType = linkType, CurrentTime = DateTime.Now, UserID = User != null ? User.ID : null };
            // DeviceData is created on the first link, so that later data calls find it.
            if (dev.DeviceData == null)
                dev.DeviceData = new AirMobileData(dev);
            // Connecting is set before probing, so the status is decided from scratch. After a
            // failed LAN ping it is still Connecting, not a stale LAN.
            dev.DeviceStatus = AirDeviceStatus.Connecting;
            // blnMustPing true forces a fresh ping even when a LAN WebSocket looks alive.
            ThreadLinkLAN(dev, true);
            // ThreadLinkLAN sets LAN only when its ping answered, so the status tells whether the
            // LAN probe worked.
            info.HasPing = dev.DeviceStatus == AirDeviceStatus.LAN;
            // The relay path is tried only when the LAN ping failed.
            if (!info.HasPing)
                ThreadLinkWAN(info);
            // USB comes last, and is tried only when neither LAN nor WAN left the device online.
            if (!dev.IsDeviceOnline())
                ThreadLinkUSB(dev);
            // Success needs the device online and its WebSocket open; because of &&,
            // LinkDataService is never called for an offline device.
            info.Status = dev.IsDeviceOnline() && LinkDataService(dev);
            info.IsRemote = dev.DeviceStatus == AirDeviceStatus.WAN;
            // Example: LAN ping answered and WebSocket opened gives LANSuccess; relay ping
            // answered and WebSocket opened gives WANSuccess; a WebSocket that did not open gives
            // OffLine even if a ping answered.
            info.Result = !info.Status ? AirLinkDeviceResult.OffLine : info.IsRemote ? AirLinkDeviceResult.WANSuccess : AirLinkDeviceResult.LANSuccess;
            info.ConnectTime = (DateTime.Now - info.CurrentTime).TotalMilliseconds;
            // After a failed attempt the status becomes OFFLINE, so it never stays Connecting.
            if (!info.Status)
                dev.DeviceStatus = AirDeviceStatus.OFFLINE;
            it.Logging.Log("LinkDeviceEx " + dev.DeviceID + " " + linkType + ": " + info.Result + " in " + (int)info.ConnectTime + " ms");
            return info.Status;
        }

        /// <summary>
        /// Thread-pool entry point: it takes device and link type from the info and drops the
        /// result.
        /// </summary>
        private void LinkDeviceExForThreadPool(AirLinkDeviceInfo obj)
        {
            LinkDeviceEx(obj.Device, obj.StartType);
        }

        /// <summary>
        /// 新建线程，通过LAN IP次序探测和连接设备
        /// </summary>      
        public void ThreadLinkLAN(Object obj)
        {
            // An obj that is not an AirDevice becomes null, and the call then returns at once.
            ThreadLinkLAN(obj as AirDevice);
        }

        /// <summary>
        /// 新建线程，通过LAN IP次序探测和连接设备
        /// </summary>
        public void ThreadLinkLAN(AirDevice dev)
        {
            ThreadLinkLAN(dev, false);
        }

        /// <summary>
        /// 新建线程，通过LAN IP次序探测和连接设备，有是否强制ping的选项
        /// </summary>
        public void ThreadLinkLAN(AirDevice dev, bool blnMustPing)
        {
            // Without blnMustPing a device whose LAN WebSocket is open is kept as it is.
            if (dev == null || string.IsNullOrEmpty(dev.IPForLan))
                return;
            // Without blnMustPing, a device already LAN whose WebSocket is alive is not pinged
            // again.
            if (!blnMustPing && dev.DeviceStatus == AirDeviceStatus.LAN && AirDeviceWebSocket.WebSocketIsAlive(dev))
                return;
            // A LAN_PING_TIMEOUT_SECONDS of 0 or less falls back to 3 s. A ping that fails leaves
            // the status as it was, because this method only ever raises it to LAN.
            if (GetDataFromLANPhone(dev, URL_PING, LAN_PING_TIMEOUT_SECONDS > 0 ? LAN_PING_TIMEOUT_SECONDS : 3, null) != null)
                dev.DeviceStatus = AirDeviceStatus.LAN;
        }

        /// <summary>
        /// Over USB: when adb lists the phone under the device's id, its LAN port is forwarded to a
        /// free local port and the phone is reached there as on the LAN.
        /// </summary>
        public void ThreadLinkUSB(AirDevice dev)
        {
            // The attached-device list is refreshed, and the phone is matched by a Serial equal to
            // the device id; with no match nothing changes.
            UsbDevice usb = UsbDeviceControl.UsbDeviceManager.GetSharedInstance().RefreshAttachedDevices().FirstOrDefault(u => u.Serial == dev.DeviceID);
            if (usb == null)
                return;
            // Port 0 makes the system pick a free loopback port. The listener is stopped right
            // away, so the port is free for the adb forward.
            System.Net.Sockets.TcpListener l = new System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0);
            l.Start();
            int intPort = ((System.Net.IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            // The phone side of the forward is the fixed LAN port. If the forward fails, the
            // device is left untouched.
            if (!usb.AndroidDevice.Forward(intPort, int.Parse(AirDeviceHelper.BB_LAN_PORT)))
                return;
            // The device is pointed at the forwarded local port and then pinged as a LAN device;
            // it becomes LAN only if that ping answers.
            dev.UpdateMonitorAddress("127.0.0.1", intPort);
            ThreadLinkLAN(dev, true);
        }

        /// <summary>
        /// Takes the device off the signed-in account (the account server's unbind), closes its
        /// link and reads the account's devices again; false when the server refused.
        /// </summary>
        public bool UnbindDevice(AirDevice dev)
        {
            AirUser user = User;
            // A null reply from PostAccount counts as refusal; in that case the device's link and
            // WebSocket are left as they are.
            if (dev == null || user == null || PostAccount(AirHelper.HostUrlLB + "/api/device/unbind", "account_id", user.ID, "utoken", user.JwtToken, "did", dev.DeviceID) == null)
                return false;
            // The socket is closed before it is removed, so it is not left open once forgotten.
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(false);
            AirDeviceWebSocket.RemoveAirDeviceWebSocket(dev.DeviceID);
            RefreshDevices();
            return true;
        }

        /// <summary>
        /// Binds the phone to the signed-in account (the account server's bind) and reads the
        /// account's devices again; blnOverLimit is set when the account has its most devices.
        /// </summary>
        public bool BindDevice(AirDevice dev, out bool blnOverLimit)
        {
            blnOverLimit = false;
            AirUser user = User;
            if (dev == null || user == null)
                return false;
            // Name and value alternate: each even index is a field name, and the element after it
            // is that field's value.
            string[] arrForm = { "account_id", user.ID, "utoken", user.JwtToken, "did", dev.DeviceID, "name", dev.Name, "model", dev.model, "ip", dev.IPForLan, "port", dev.Port.ToString() };
            // Each pair becomes name=value with the value URL-encoded and null sent as empty,
            // joined by &. Example: "did" and "a b" give did=a+b, since HttpUtility encodes a
            // space as +.
            string strBody = string.Join("&", Enumerable.Range(0, arrForm.Length / 2).Select(i => arrForm[2 * i] + "=" + HttpUtility.UrlEncode(arrForm[2 * i + 1] ?? string.Empty)).ToArray());
            Dictionary<string, string> cookies = new Dictionary<string, string>();
            string strRet;
            AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
            // The form is posted as the raw body, with a fresh, empty cookie dictionary on each
            // call.
            JsonObject reply = AirHelper.GetData(AirHelper.HostUrlLB + "/api/device/bind", ref cookies, System.Text.Encoding.UTF8.GetBytes(strBody), out strRet, err);
            // Only err decides failure; the reply is still read on error for its code.
            if (err.IsError)
            {
                // blnOverLimit is set only when the failed reply carries code 40301; any other
                // error leaves it false.
                blnOverLimit = reply != null && reply.getInt("code") == 40301;
                return false;
            }
            // The account's device list is read again only after a successful bind.
            RefreshDevices();
            return true;
        }

        /// <summary>The phone's answer to a ping of the data requests.</summary>
        public const string URL_PING = "/sdctl/comm/ping/";


        public void GetBetaRelation(AirDevice dev)
        {
            
        }

        private void GetBetaRelationForThreadQueue(object objDev)
        {
        }

        private string GetHashBySalt(AirDevice dev, string strSalt)
        {
            return null;
        }

        // 连接设备的后台操作线程    
        // state: the AirLinkDeviceInfo of the link, or the device. The phone is woken through the
        // account server, its data address looked up, and pinged there; it is WAN when it answers.
        public void ThreadLinkWAN(object state)
        {
            // state may be an AirLinkDeviceInfo or a bare AirDevice. With a bare device, HasWAN7bb
            // is not recorded.
            AirLinkDeviceInfo info = state as AirLinkDeviceInfo;
            AirDevice dev = info != null ? info.Device : state as AirDevice;
            if (dev == null)
                return;
            // The phone is asked to wake before its address is looked up and pinged.
            Wakeup(dev);
            string strAddress = GetDataAddressOf(dev);
            if (info != null)
                info.HasWAN7bb = strAddress != null;
            // The device id is escaped into the di query parameter. A WAN_CONN_TIMEOUT_SECONDS of
            // 0 or less falls back to 10 s, and the status becomes WAN only when the ping
            // answered.
            if (strAddress != null && RequestPhone("http://" + strAddress + URL_PING + "?di=" + Uri.EscapeDataString(dev.DeviceID ?? string.Empty), WAN_CONN_TIMEOUT_SECONDS > 0 ? WAN_CONN_TIMEOUT_SECONDS : 10, null) != null)
                dev.DeviceStatus = AirDeviceStatus.WAN;
        }

        /// <summary>
        /// Where the phone's data requests go from afar ("ip:port"): the account server's transfer
        /// address of the device, else the relay of the settings. Kept in the device's DynamicData.
        /// </summary>
        private string GetDataAddressOf(AirDevice dev)
        {
            string strAddress;
            // The address is cached per device; after the first call the account server is not
            // asked again for it.
            if (dev.DynamicData.TryGetValue("data_address", out strAddress))
                return strAddress;
            JsonObject jo = AirHelper.GetDataAddress(dev.DeviceID, new AirServerRequestErrorArgs());
            // Example: ip A and port 9000 give "A:9000". A missing reply or an empty ip falls back
            // to SocketServerHandler's bb_ip and bb_port.
            strAddress = jo != null && !string.IsNullOrEmpty(jo.getString("ip")) ? jo.getString("ip") + ":" + jo.getString("port") : SocketServerHandler.bb_ip + ":" + SocketServerHandler.bb_port;
            // The fallback is cached too, so a device whose lookup failed once keeps using the
            // relay address.
            dev.DynamicData["data_address"] = strAddress;
            return strAddress;
        }

        /// <summary>GET (or POST of postData) to a phone address; the reply text, or null when it failed or timed out.</summary>
        private static string RequestPhone(string strUrl, int intTimeoutSecs, NameValueCollection postData)
        {
            // The bytes are decoded as UTF-8; null stays null.
            byte[] reply = RequestPhoneBytes(strUrl, intTimeoutSecs, postData);
            return reply == null ? null : System.Text.Encoding.UTF8.GetString(reply);
        }

        private static byte[] RequestPhoneBytes(string strUrl, int intTimeoutSecs, NameValueCollection postData)
        {
            try
            {
                System.Net.HttpWebRequest req = (System.Net.HttpWebRequest)System.Net.WebRequest.Create(strUrl);
                // Connect and read/write timeouts both take the seconds given, with a floor of 1
                // s. Example: 0 or -5 becomes 1000 ms, and 30 becomes 30000 ms.
                req.Timeout = req.ReadWriteTimeout = Math.Max(1, intTimeoutSecs) * 1000;
                // No proxy is used, so phone addresses are reached directly.
                req.Proxy = null;
                if (postData != null)
                {
                    req.Method = "POST";
                    req.ContentType = "application/x-www-form-urlencoded";
                    // Keys and values are escaped with Uri.EscapeDataString (a space becomes %20),
                    // and null values are sent as empty.
                    byte[] body = System.Text.Encoding.UTF8.GetBytes(string.Join("&", postData.AllKeys.Select(k => Uri.EscapeDataString(k) + "=" + Uri.EscapeDataString(postData[k] ?? string.Empty))));
                    // The body is written before GetResponse, which completes the request.
                    using (Stream s = req.GetRequestStream())
                        s.Write(body, 0, body.Length);
                }
                using (System.Net.WebResponse res = req.GetResponse())
                using (Stream s = res.GetResponseStream())
                using (MemoryStream ms = new MemoryStream())
                {
                    // The whole reply is buffered in memory before it is returned.
                    s.CopyTo(ms);
                    return ms.ToArray();
                }
            }
            catch (Exception ex)
            {
                // Any failure ends here with a log line and null, including a timeout or a
                // non-success HTTP status, which GetResponse throws as WebException; callers test
                // only for null.
                it.Logging.Log("RequestPhone " + strUrl + ": " + ex.Message);
                return null;
            }
        }

        private void SkipThirdFingerprintValidate(AirDevice dev, JsonObject jsonReq)
        {
            
        }

        // A message the phone sent on its WebSocket: JSON is handed to RecvComm, which raises the
        // event of its type.
        public void Recv(AirDevice dev, String strMsg)
        {
            // Only text that starts with { after leading whitespace is parsed; anything else is
            // dropped silently.
            if (dev == null || string.IsNullOrEmpty(strMsg) || !strMsg.TrimStart().StartsWith("{"))
                return;
            try
            {
                // RecvComm gets the parsed message with both extra arguments null.
                RecvComm(dev, JsonParser.ParseString(strMsg), null, null);
            }
            catch (Exception ex)
            {
                // Parse and handling errors are logged, not thrown, so a bad message does not
                // escape into the WebSocket's receive handler.
                it.Logging.Log("Recv " + dev.DeviceID + ": " + ex.Message);
            }
        }

        public void Wakeup(AirDevice dev)
        {
            if (dev == null)
                return;
            Dictionary<string, string> cookies = new Dictionary<string, string>();
            // With no signed-in user, an empty account id is sent. The device id is passed for two
            // parameters, and neither the result nor the cookies are read.
            AirHelper.WakeupPhone(dev.DeviceID, User != null ? User.ID : string.Empty, dev.DeviceID, cookies);
        }

        public void StopWakeup(AirDevice dev)
        {
            
        }

        // Tells the phone (an AirDevice) who this computer is once its WebSocket is open; the
        // phone is then among the trusted devices (AirFileDB, the settings' trusted-devices page).
        private void SendHello(Object obj)
        {
            AirDevice dev = obj as AirDevice;
            if (dev == null)
                return;
            JsonObject hello = new JsonObject();
            // The message is JSON with its kind in $type, the computer's name and the account id
            // (empty with no user).
            hello.set("$type", "hello");
            hello.set("pc", AirSetting.DeviceName);
            hello.set("account", User != null ? User.ID : string.Empty);
            AirDeviceWebSocket.SendMessage(dev, hello.ToString());
            // The device is inserted as trusted right after the send; SendMessage's outcome is not
            // checked.
            AirFileDB.GetInstance().InsertTrust(dev);
        }

        private void SendRemoteSupportConnectReqInternal(AirDevice dev, out string strPid)
        {
            strPid = null;
        }

        public void SendRemoteSupportConnectReq(AirDevice dev, out string strPid)
        {
            
            strPid = null;

            // 发送连接请求
        }

        private string GetConnectionTypeForLAN(AirDevice dev)
        {
            return null;
        }

        private string GetConnectionTypeForWAN(AirDevice dev)
        {
            return null;
        }

        private bool CheckConnectionType(AirDevice dev, string expectType, string reqconn)
        {
            return true;
        }

        private void PassAuthResponseProcess(AirDevice dev, string msgType, out string strPid)
        {
            
            strPid = null;
        }

        // A command to the phone on its WebSocket; strPid names it, and the phone's reply carries it.
        public void Send(AirDevice dev, string type, string cmd, out string strPid)
        {
            // A fresh id of 32 hex digits (format N, no hyphens) for each command, returned
            // through strPid.
            strPid = Guid.NewGuid().ToString("N");
            JsonObject msg = new JsonObject();
            msg.set("$type", type);
            msg.set("cmd", cmd);
            msg.set("pid", strPid);
            AirDeviceWebSocket.SendMessage(dev, msg.ToString());
        }

        private void WanPassAuthResponseProcess(AirDevice dev, string msgType, out string strPid)
        {
            
            strPid = null;
        }
                
        public void SendRemoteSupportCmd(AirDevice dev, JsonObject dictBody, ref string strPid)
        {
            
        }

        // 发送远程协助的消息    
        public void SendRemoteSupportResponse(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        public void SendRemoteSupportMsg(AirDevice dev, JsonObject dictBody, string strMsgType, ref string strPid)
        {
            
        }
                
        // 远程桌面 发送数据唤醒 用于解决睡眠问题
        public void SendDataWakeup(AirDevice dev)
        {
            
        }

        #region 发送设备事件
        // 发送设备事件
        public void SendDeviceEvent(AirDevice dev, string type, string cmd, out string strPid)
        {
            // Device events are plain commands, so they share Send's message shape and pid.
            Send(dev, type, cmd, out strPid);
        }
        #endregion


        #region 处理设备上传事件
        // 对于一般的应用，设备端只需要上传某一个事件给pc端 
        private void OnDeviceLowBatteryProcess(AirDevice dev, JsonObject dictBody)
        {
            
        }

        private void OnDeviceDataWakeUpPreProcess(AirDevice dev, JsonObject dictBody)
        {
            
        }

        private static string GetMessageAction(AirDevice dev, JsonObject dictBody)
        {
            return null;
        }

        private void OnDeviceMessageDeletedProcess(AirDevice dev, JsonObject dictBody)
        {
            
        }

        private void OnDeviceMessageReadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsCascadeDeleteProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsMarkAsReadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsMarkAsUnreadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsDeleteThreadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsMarkAsReadThreadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }

        private void OnDeviceMessageSmsMarkAsUnreadThreadProcess(AirDevice dev, JsonObject dictBody, string action)
        {
            
        }
        #endregion

        #region 处理设备返回的远程协助错误
        public void RecvRemoteSupportAddonError(AirDevice dev, JsonObject dictBody, string strPid)
        {
            
        }

        private void OnDeviceLoginFailOfOtherAccountProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {
            
        }

        private void OnDeviceResponseRefusePeerAssistPreProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {
            
        }

        private void OnDeviceAddonNotInstalledProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        private void OnDeviceAddonNotAuthorizedProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        private static bool IsRemoteSupportError(AirDevice dev, JsonObject dictBody)
        {
            return true;
        }

        private void OnDeviceRemoteSupportTimeoutProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        private void OnDeviceRemoteSupportBusyProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        private void OnDeviceRemoteSupportRefusedProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }

        private void OnDeviceRemoteSupportOtherErrorProcess(AirDevice dev, JsonObject dictBody, string strPid)
        {

        }
        #endregion

        //从设备端获得数据
        public string GetDataFromPhone(AirDevice dev, string strUrl)
        {
            // Retry is on by default.
            return GetDataFromPhone(dev, strUrl, true);
        }

        public string GetDataFromPhone(AirDevice dev, string strUrl, bool blnCanRetry)
        {
            // Both timeouts come from the class constants.
            return GetDataFromPhone(dev, strUrl, LAN_CONN_TIMEOUT_SECONDS, WAN_INTERFACE_TIMEOUT_SECNODS, blnCanRetry);
        }

        public string GetDataFromPhone(AirDevice dev, string strUrl, NameValueCollection postData)
        {
            // Posting a form always allows a retry.
            return GetDataFromPhone(dev, strUrl, LAN_CONN_TIMEOUT_SECONDS, WAN_INTERFACE_TIMEOUT_SECNODS, true, postData);
        }

        public string GetDataFromPhone(AirDevice dev, string strUrl, int inLanTimeOut, int inWanTimeOut)
        {
            return GetDataFromPhone(dev, strUrl, inLanTimeOut, inWanTimeOut, true);
        }

        public String GetDataFromPhone(AirDevice dev, String strUrl, int inLanTimeOut, int inWanTimeOut, Boolean blnCanRetry)
        {
            // No form, so the request is a GET.
            return GetDataFromPhone(dev, strUrl, inLanTimeOut, inWanTimeOut, blnCanRetry, null);
        }

        // strUrl is the path and query of the request on the phone; postData, when given, is posted
        // as a form. A LAN device is asked at its address, any other at its data address with its
        // id (di). A timeout of 0 or less takes 10 s (LAN) or 30 s (WAN). A failed request is tried
        // once more (blnCanRetry), then after relinking the device (blnCanRelink). Null when the
        // phone did not answer.
        public string GetDataFromPhone(AirDevice dev, string strUrl, int inLanTimeOut, int inWanTimeOut, bool blnCanRetry, NameValueCollection postData, bool blnCanRelink=true)
        {
            if (dev == null || string.IsNullOrEmpty(strUrl))
                return null;
            string strResult = null;
            // One pass, or two with blnCanRetry; the loop stops as soon as a reply arrives.
            for (int i = 0; i < (blnCanRetry ? 2 : 1) && strResult == null; i++)
            {
                // The LAN path is taken when the status is LAN, or when it is anything but WAN and
                // a LAN IP is known (for example Connecting or OFFLINE with an IP). Only WAN, or
                // no IP, goes to the data address.
                if (dev.DeviceStatus == AirDeviceStatus.LAN || (dev.DeviceStatus != AirDeviceStatus.WAN && !string.IsNullOrEmpty(dev.IPForLan)))
                    strResult = GetDataFromLANPhone(dev, strUrl, inLanTimeOut, postData);
                else
                    strResult = RequestPhone("http://" + GetDataAddressOf(dev) + strUrl + (strUrl.Contains("?") ? "&" : "?") + "di=" + Uri.EscapeDataString(dev.DeviceID ?? string.Empty),
                        inWanTimeOut > 0 ? inWanTimeOut : 30, postData);
            }
            // Relinking runs only after every try failed. The second call has retry and relink
            // off, so at most one relink and one more request follow. LinkDeviceEx pings through
            // GetDataFromLANPhone, not this method, so no loop arises.
            if (strResult == null && blnCanRelink && LinkDeviceEx(dev, AirLinkDeviceType.InterfaceRetry))
                return GetDataFromPhone(dev, strUrl, inLanTimeOut, inWanTimeOut, false, postData, false);
            return strResult;
        }

        public string GetDataFromLANPhone(AirDevice dev, string strUrl, int inLanTimeOut, NameValueCollection postData)
        {
            if (dev == null || string.IsNullOrEmpty(dev.IPForLan) || string.IsNullOrEmpty(strUrl))
                return null;
            return RequestPhone("http://" + dev.IPForLan + ":" + (dev.Port > 0 ? dev.Port.ToString() : AirDeviceHelper.BB_LAN_PORT) + strUrl, inLanTimeOut > 0 ? inLanTimeOut : 10, postData);
        }

        
        private bool IsAbnormalBetaPhone(AirDevice dev, string strUrl, bool blnNeedSignature, out bool blnIsError)
        {
            blnIsError = false;
            return true;
        }

        #region Image
        public Image GetImageFromPhone(AirDevice dev, string strUrl)
        {
            // Timeouts come from the same constants as GetDataFromPhone.
            return GetImageFromPhone(dev, strUrl, LAN_CONN_TIMEOUT_SECONDS, WAN_INTERFACE_TIMEOUT_SECNODS);
        }

        // The image at strUrl on the phone (LAN address, else the data address); null when it
        // did not answer or the bytes are no image.
        public Image GetImageFromPhone(AirDevice dev, string strUrl, int inLanTimeOut, int inWanTimeOut)
        {
            if (dev == null || string.IsNullOrEmpty(strUrl))
                return null;
            // There is no retry or relink here. The LAN address is used only when the status is
            // not WAN and an IP is known, so a LAN status without an IP goes to the data address.
            byte[] data = dev.DeviceStatus != AirDeviceStatus.WAN && !string.IsNullOrEmpty(dev.IPForLan)
                ? RequestPhoneBytes("http://" + dev.IPForLan + ":" + (dev.Port > 0 ? dev.Port.ToString() : AirDeviceHelper.BB_LAN_PORT) + strUrl, inLanTimeOut > 0 ? inLanTimeOut : 10, null)
                : RequestPhoneBytes("http://" + GetDataAddressOf(dev) + strUrl + (strUrl.Contains("?") ? "&" : "?") + "di=" + Uri.EscapeDataString(dev.DeviceID ?? string.Empty), inWanTimeOut > 0 ? inWanTimeOut : 30, null);
            try
            {
                // Image.FromStream throws ArgumentException for bytes that are not an image. The
                // MemoryStream is not disposed here, because the image reads from it for as long
                // as it is alive.
                return data == null ? null : Image.FromStream(new MemoryStream(data));
            }
            catch (ArgumentException)
            {
                return null;
            }
        }

        private void GetDeviceIconForThreadPool(object obj)
        {
        }

        public void GetDeviceIcon(AirDevice dev)
        {
        }
        #endregion

        public bool SendClipboardToPhone(String strContent)
        {
            return true;
        }

        // The device WebSockets that LinkDataService opened (their data handed to Recv), by device id.
        private static readonly Dictionary<string, AirDeviceWebSocket> mDataLinks = new Dictionary<string, AirDeviceWebSocket>();

        // Opens the device's WebSocket (the OpenWebsocket request, over the LAN or the relay) and
        // hands what the phone sends on it to Recv of the program's socket (Instance); true once it is open, within the connect timeout.
        public bool LinkDataService(AirDevice dev)
        {
            if (dev == null)
                return false;
            // One WebSocket object per device comes from AirDeviceWebSocket.
            AirDeviceWebSocket wsket = AirDeviceWebSocket.GetAirDeviceWebSocket(dev);
            // The lock keeps two linking threads from both registering and subscribing the same
            // socket.
            lock (mDataLinks)
            {
                // The handler is attached only when the socket is first registered; without this
                // check each relink would add another handler and deliver every message several
                // times.
                if (!mDataLinks.ContainsValue(wsket))
                {
                    mDataLinks[dev.DeviceID] = wsket;
                    // Incoming bytes are decoded as UTF-8 and go to Instance.Recv, not to this
                    // object's Recv.
                    wsket.websocket_DataReceived += (s, e) => Instance.Recv(dev, System.Text.Encoding.UTF8.GetString(e.Data));
                }
            }
            // An already open socket is reused. Otherwise it is opened over LAN when the status is
            // LAN, and over the relay in any other case.
            if (!wsket.WebSocketIsOpen())
                AirDeviceWebSocket.OpenWebSocket(dev, dev.DeviceStatus == AirDeviceStatus.LAN);
            // The wait uses the LAN connect timeout even for a WAN link (10 s when 0 or less),
            // polling every 100 ms, and the calling thread blocks meanwhile.
            DateTime until = DateTime.Now.AddSeconds(LAN_CONN_TIMEOUT_SECONDS > 0 ? LAN_CONN_TIMEOUT_SECONDS : 10);
            while (!wsket.WebSocketIsOpen() && DateTime.Now < until)
                System.Threading.Thread.Sleep(100);
            // A socket still closed when time runs out fails the link; it is left registered.
            if (!wsket.WebSocketIsOpen())
                return false;
            // The hello goes out on every successful link, also when the socket was already open.
            SendHello(dev);
            return true;
        }

        // Closes the device WebSockets that LinkDataService opened, and forgets them with the devices'
        // links (AirDeviceWebSocket.ClearAirDeviceWebSocket): the session's end, so that the next one links anew.
        public void CloseDataService()
        {
            // Sockets are closed and forgotten under the same lock LinkDataService uses, so none
            // can be registered halfway through.
            lock (mDataLinks)
            {
                foreach (AirDeviceWebSocket wsket in mDataLinks.Values)
                    wsket.CloseWebSocket(false);
                mDataLinks.Clear();
            }
            // The per-device socket store is cleared after the closes, so the next LinkDataService
            // gets new sockets and attaches its handler again.
            AirDeviceWebSocket.ClearAirDeviceWebSocket();
        }

        // The push channel: open, closed (opened again after a while unless signing out), failed,
        // and its messages (JSON, read by RecvNotify).
        private void OnWebSocketOpened(object obj, EventArgs e)
        {
            // A successful open ends the connecting phase, resets the reconnect count and restarts
            // the heartbeat clock.
            mIsConnecting = false;
            mReconnectCount = 0;
            mLastHeartBeatTime = DateTime.Now;
            // Listeners are told the push channel is up.
            OnConnectStateChanged(true, 0);
        }

        private void OnWebSocketClosed(object obj, EventArgs e)
        {
            // A close from any socket other than the current mPushSocket is ignored.
            if (obj != mPushSocket)
                return;
            mIsConnecting = false;
            OnConnectStateChanged(false, 0);
            // The reconnect is scheduled on the timer rather than started here, and not at all
            // while signing out.
            if (!mIsLogouting)
                mReconnectTimer.Start();
        }

        private void OnWebSocketError(object obj, SuperSocket.ClientEngine.ErrorEventArgs e)
        {
            // mLastError keeps the text for later readers; ChangeNickname reports it on failure.
            mLastError = e.Exception == null ? null : e.Exception.Message;
            AirLogger.Debug("[AirSocket.OnWebSocketError] " + mLastError);
            // Only a failure while the current push socket is still connecting and not open
            // schedules a reconnect; other errors are only logged here.
            if (obj == mPushSocket && mIsConnecting && ((WebSocket4Net.WebSocket)obj).State != WebSocket4Net.WebSocketState.Open)
            {
                mIsConnecting = false;
                if (!mIsLogouting)
                    mReconnectTimer.Start();
            }
        }


        private void OnMessageReceived(object obj, MessageReceivedEventArgs e)
        {
            // Any message, even one that is not JSON, counts as a sign of life for the heartbeat.
            mLastHeartBeatTime = DateTime.Now;
            if (string.IsNullOrEmpty(e.Message) || !e.Message.TrimStart().StartsWith("{"))
                return;
            try
            {
                // JSON messages go to RecvRemote; its errors are logged, not thrown.
                RecvRemote(e.Message);
            }
            catch (Exception ex)
            {
                AirLogger.Error("[AirSocket.OnMessageReceived]", ex);
            }
        }

        public bool RemoteSupportPassAuth
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public AirDevice GetCandidateDevice(string strDeviceID)
        {
            return null;
        }

        /// <summary>
        /// 从共存列表中清除一个设备
        /// </summary>
        public void RemoveCocurrentDevice(string strDeviceID)
        {
            
        }

        public int GetCurrentCocurrentCount()
        {
            return 0;
        }

        public int GetCurrentCocurrentiOSCount()
        {
            return 0;
        }

        public void SendRemoteSupportPassAuth(AirDevice dev)
        {
            
        }

        /// <summary>
        /// 向共存列表写入一个设备
        /// </summary>
        public void AddCocurrentDevice(AirDevice dev)
        {
            
        }

        public void SendRemoteSupportRefuseAuth(AirDevice dev)
        {
            
        }

        public void SendRemoteSupportNotLoginResponse(AirDevice dev)
        {
            
        }

        private static bool IsDeviceLinkedWan(AirDevice dev)
        {
            return true;
        }
        
        #region Event Handlers
        //响应设备刷新消息
        private void Device_OnMessageNotify(object sender, ElapsedEventArgs e)
        {
                        
        }
        #endregion

        #region AirDroid Friends

        /// <summary>
        /// 添加好友 添加成功返回添加的 airfriend 对象，添加失败返回 null
        /// </summary>
        /// <param name="fId">朋友ID(手机号/邮箱</param>
        public AirFriend AddFriend(string fId, string fMail)
        {
            AirUser user = mUser;
            // With no user there is no request; otherwise action "add" is posted with the friend's
            // id and email.
            JsonObject reply = user == null ? null : PostAccount(AirSetting.UrlFriend, "action", "add", "fid", fId, "email", fMail);
            // The reply must hold a "friend" object; anything else gives null.
            JsonObject jo = reply == null ? null : reply.Get("friend") as JsonObject;
            if (jo == null)
                return null;
            AirFriend aFriend = new AirFriend();
            aFriend.Convert(jo);
            // Friends are keyed by AccountID, so adding a known friend replaces the entry instead
            // of duplicating it.
            user.Friends[aFriend.AccountID] = aFriend;
            // Listeners are told after the map has changed.
            user.RaiseFriendRefresh();
            return aFriend;
        }

        /// <summary>
        /// 线程响应添加好友消息
        /// </summary>
        public void ThreadResponseAddFriend(AirFriend aFriend, int operation, bool blnIsFromPop)
        {
            
        }

        private void ResponseAddFriendForThread(object obj)
        {
        }

        /// <summary>
        /// 响应好友消息，同意或拒绝
        /// </summary>
        /// <param name="aFriend">好友</param>
        /// <param name="operation">1为同意 2为拒绝</param>
        /// <param name="blnIsFromPopup">是否来自弹出风格（非好友列表）</param>
        public bool ResponseOfAddFriend(AirFriend aFriend, int operation, bool blnIsFromPopup)
        {
            return true;
        }


        public void GetFriendsForThreadQueue(object obj)
        {
            // The thread-queue entry drops GetFriends' result.
            GetFriends(obj);
        }

        /// <summary> 设备的好友 </summary>
        /// <remarks>The account's friends from the account server become the user's; false when it refused.</remarks>
        public bool GetFriends(object obj)
        {
            AirUser user = mUser;
            // With no user there is no request; otherwise action "list" is posted.
            JsonObject reply = user == null ? null : PostAccount(AirSetting.UrlFriend, "action", "list");
            JsonArray list = reply == null ? null : reply.Get("friends") as JsonArray;
            if (list == null)
                return false;
            // The map is cleared and refilled under a lock on Friends, so readers that take the
            // same lock see either the old list or the new one, never a half-filled one.
            lock (user.Friends)
            {
                user.Friends.Clear();
                foreach (JsonContainer item in list)
                {
                    AirFriend aFriend = new AirFriend();
                    aFriend.Convert(item as JsonObject);
                    // Items with the same AccountID collapse to the last one.
                    user.Friends[aFriend.AccountID] = aFriend;
                }
            }
            // The refresh event is raised outside the lock.
            user.RaiseFriendRefresh();
            return true;
        }

        public bool RemoveFriend(AirFriend aFriend)
        {
            return true;
        }

        /// <summary>
        /// The account's membership from the account server (url_get_userinfo): its plan and device
        /// limit, and the functions it bought, which CheckFunctionCanUse reads. False when refused.
        /// </summary>
        public bool GetMembership()
        {
            AirUser user = mUser;
            // With no user there is no request and the result is false.
            JsonObject reply = user == null ? null : PostAccount(AirSetting.UrlGetUserInfo);
            JsonObject info = reply == null ? null : reply.Get("user") as JsonObject;
            if (info == null)
                return false;
            // Only a "user" object in the reply updates the user.
            user.UpdateCommonUserInfo(info);
            // purchased_function is cast straight to CastFunction; a value with no matching member
            // is kept as its number.
            user.PerchasedFunction = (CastFunction)info.getInt("purchased_function");
            return true;
        }

        /// <summary>
        /// Asks the account server for a membership (url_freereceive), the purchase path; the
        /// membership is read again either way. True only when the server granted it.
        /// </summary>
        public bool GetFreeMembership()
        {
            // granted is worked out first, so the membership is read again afterwards whether the
            // request succeeded or not.
            bool granted = mUser != null && PostAccount(AirSetting.UrlFreeReceive) != null;
            // GetMembership comes before && so that it always runs; the result is false if either
            // step failed.
            return GetMembership() && granted;
        }

        public long SendReferrerMail(string fMail)
        {
            return 0;
        }

        public bool SendTransferRequestBySocket(AirFileArgs args)

        {
            return true;
        }

        public bool SendTransferRequestBySocket(AirFileArgs args, AirTransferVerifyState verifyState)

        {
            return true;
        }

        public AirSocketResult SendHeaderBySocket(AirDevice dev, string strHeader)
        {
            return null;
        }

        public bool ThreadModifyFriendRemark(Object obj)
       {
            return true;
        }

        public bool ModifyFriendRemark(string fId, string remark)
        {
            return true;
        }

        /// <summary>
        /// 修改Nickname
        /// </summary>
        public ExecuteResult ChangeNickname(String strNickname)
        {
            // The account server renames the signed-in account; the user takes the name once it did.
            ExecuteResult result = new ExecuteResult();
            // With no user, the fresh ExecuteResult is returned as constructed.
            AirUser user = mUser;
            if (user == null)
                return result;
            // A null reply from PostAccount counts as failure.
            result.Result = PostAccount(AirSetting.UrlChangeNickname, "nickname", strNickname) != null;
            if (result.Result)
                user.NickName = strNickname;
            else
                result.Message = mLastError;
            return result;
        }

        public bool GetAvatarUrlFromDevice(object objDev)
        {
            return true;
        }

        public void ThreadSaveAirDroidTeamMsg(string strPid, string fid, string strMsg, string strFileKey, int intMsgType, bool blnIsSend, string strNickName, String strUserID)
        {
            
        }

        public bool SaveAirDroidTeamMsg(object objParas)
        {
            return true;
        }
        #endregion

        public ExecuteResult CheckDataFromPhoneReturnString1(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhoneResultString1(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl, int intLANTimeoutSecs, int intWANTimeoutSec)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhoneResultString1(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhone<T>(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl, 
            String strKey, T tValue)
        {
            return null;
        }


        /**
         *  CheckDataFromPhone 函数详解
         *  
         *  为了放置一些网络请求返回值的各种异常，大大简化调用程序的复杂度，通过 ExecuteResult 实现 Exception 的分类
         *  
         */
        public ExecuteResult CheckDataFromPhone<T>(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl, string strKey,
           T tValue, bool blnCanRetry)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhoneGreaterThanInt(AirModelKey modeKey, string strFunction, AirDevice dev, string strUrl, string strKey,
            int tValue, bool blnCanRetry)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhone<T>(AirModelKey modeKey, string strFunction, AirDevice dev, String strUrl, string strKey, 
            T tValue, bool blnCanRetry, int intLANTimeoutSecs, int intWANTimeoutSecs)
        {
            return null;
        }

        public ExecuteResult CheckDataFromPhone<T>(AirModelKey modeKey, string strFunction, AirDevice dev, String strUrl, string strKey, 
            T tValue, bool blnCanRetry, int intLANTimeoutSecs, int intWANTimeoutSecs, bool blnCanRelink)
        {
            return null;
        }

        public ExecuteResult TryGetDataFromPhone<T>(AirModelKey modeKey, string strFunction, AirDevice dev, String strUrl,
            string strKey, out T tValue, bool blnCanRetry)
        {
            // An out parameter must be set before returning; default(T) is null for reference
            // types and zero for numbers.
            tValue = default(T);
            return null;
        }
    }
    #endregion AirDroid Socket


}
