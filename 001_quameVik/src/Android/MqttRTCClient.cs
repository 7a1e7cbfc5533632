/*
 * Runs the signalling for a WebRTC session, either over MQTT or, when SignalType is not mqtt,
 * through the WebSocketSignalSend event. StartShare and StartView go through StartSignal. It
 * checks the ids, re-registers the peer name with MyRTC, then opens the MQTT client (whose
 * connected handler subscribes and starts the work thread) or starts that thread directly. The
 * work thread waits on RTC steps in a fixed order with timeouts. Meanwhile incoming messages are
 * decrypted, parsed, paired with pending requests through mDictMethod and handled per role, and
 * those handlers Set the steps. Outgoing messages are serialized, optionally AES-CBC encrypted,
 * and published on topics built from the target and client IDs.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using quameVik;
using quameVik.Android;
using quameVik.CoreFoundation;
using quameVik.LocalHub;
using MQTTnet;
using MQTTnet.Client;
using MQTTnet.Exceptions;
using MQTTnet.Formatter;
using MQTTnet.Packets;
using MQTTnet.Protocol;
using KeyVal = System.Collections.Generic.Dictionary<object, object>;

namespace quameVik.Android
{
    /// <summary>
    /// The role picks most branches. With IsSource set, this side answers webrtc_start, getSDP and
    /// getICE; otherwise it is the viewer that registers and asks. Step waiting and signalling
    /// (WaitOne, Set), StartRTC/StopRTC and the SDP/ICE fields are inherited from RTCClient.
    /// </summary>
    public class MqttRTCClient : RTCClient
    {
        #region 成员

        #region 字段

        /// <summary> Mqtt错误响应事件 </summary>
        public event EventHandler<RTCEventArgs> MqttError;
        /// <summary> Fps回调 </summary>
        public event EventHandler<RTCEventArgs> OnFps;
        /// <summary> 发送ws信令回调，非mqtt模式 </summary>
        public event EventHandler<RTCEventArgs> WebSocketSignalSend;

        /// <summary> webrtc统计信息 </summary>
        RTCStatistics mRtcStat;
        /// <summary> 是否跳过首帧fps，避免误判网络故障 </summary>
        protected bool mSkipFirstFps = false;

        #endregion

        #region 属性

        /// <summary> webrtc统计信息 </summary>
        public RTCStatistics RtcStat => mRtcStat;
        /// <summary> 信号通道类型 </summary>
        public RTCSignalType SignalType { get; set; }
        /// <summary> 是否使用mqtt信号通道 </summary>
        public bool IsUseMqtt => SignalType == RTCSignalType.mqtt;
        /// <summary> 共享码 </summary>
        public string ShareCode { get; set; } = string.Empty;
        /// <summary> Webrtc错误状态 </summary>
        public RTCStatus ErrorStatus { get; set; }
        /// <summary> 目标设备对应的AirDevice </summary>
        public AirDevice TargetDevice
        {
            get { return mTargetDevice; }
            set
            {
                mTargetDevice = value;
                // RTCStatistics.Instance reads ShareCode and IsSource at this moment, so both must
                // hold their final values before the device is assigned. A null device leaves
                // mRtcStat as it was. StartWebRTC is stamped only while it is still MinValue, so a
                // statistics object that already has a start time keeps it.
                if (mTargetDevice != null)
                {
                    mRtcStat = RTCStatistics.Instance(mTargetDevice, ShareCode, IsSource);
                    mRtcStat.Client = this;
                    if (mRtcStat.Timestamps.StartWebRTC == DateTime.MinValue)
                        mRtcStat.Timestamps.StartWebRTC = DateTime.UtcNow;
                }
            }
        }

        #region mqtt

        /// <summary> mqtt 客户端ID </summary>
        public string MqttClientID
        {
            get { return mMqttClientID; }
            set { mMqttClientID = value; }
        }
        /// <summary> mqtt 连接地址 </summary>
        public string MqttUrl
        {
            get { return mMqttUrl; }
            set
            {
                mMqttUrl = value;
                // A value with a colon is split by SetUrlAndPort: "host:1883" leaves mMqttUrl
                // "host" and mMqttPort 1883. When the part after the last colon gives no positive
                // port, the text is kept whole and the port is unchanged.
                if (!string.IsNullOrEmpty(MqttUrl) && mMqttUrl.Contains(":"))
                    SetUrlAndPort(mMqttUrl);
            }
        }
        /// <summary> 端口 </summary>
        public int MqttPort
        {
            get { return mMqttPort; }
            set { mMqttPort = value; }
        }
        /// <summary> mqtt 连接用户名 </summary>
        public string MqttUserName
        {
            get { return mMqttUserName; }
            set { mMqttUserName = value; }
        }
        /// <summary> mqtt 连接密码 </summary>
        public string MqttPassword
        {
            get { return mMqttPassword; }
            set { mMqttPassword = value; }
        }
        /// <summary> 设备ID </summary>
        public string TargetID
        {
            get { return mTargetID; }
            set { mTargetID = value; }
        }
        /// <summary> 客户端ID </summary>
        public string ClientID
        {
            get { return mClientID; }
            set { mClientID = value; }
        }
        /// <summary> AES加密Key </summary>
        public string Key
        {
            get { return mKey; }
            set
            {
                mKey = value;
                // An empty key nulls mKeyBytes, which turns off encryption in SendRequestAsync and
                // SendResponseAsync and skips the decrypt attempts in OnMqttMessageReceived.
                // Otherwise the text is read as hex, so 32 hex digits give a 16-byte key.
                if (string.IsNullOrEmpty(value))
                    mKeyBytes = null;
                else
                    mKeyBytes = Common.FromHexString(value);
            }
        }
        /// <summary> AES加密IV </summary>
        public string IV
        {
            get { return mIV; }
            set
            {
                mIV = value;
                // A null mIVBytes makes SendResponseAsync fall back to the hex of mTargetID as IV.
                // Both roles set IV to the client ID once registration succeeds.
                if (string.IsNullOrEmpty(value))
                    mIVBytes = null;
                else
                    mIVBytes = Common.FromHexString(value);
            }
        }
        /// <summary> mqtt qos 级别 </summary>
        public MQTTnet.Protocol.MqttQualityOfServiceLevel QosLevel
        {
            // SubscribeAsync and PublishAsync both use this level; the default is ExactlyOnce.
            get { return mQosLevel; }
            set { mQosLevel = value; }
        }
        /// <summary> mqtt客户端 </summary>
        public MqttClient MqttClient => mMqttClient;
        /// <summary> mqtt启动时间 </summary>
        public DateTimeOffset MqttStartTime => mMqttStartTime;
        /// <summary> 收到图片帧 </summary>
        public bool HasImage => mHasImage;
        #endregion
        #endregion

        #region 成员变量
        /// <summary> 目标设备对应的AirDevice </summary>
        AirDevice mTargetDevice = null;
        /// <summary> 注册超时时间，单位秒 </summary>
        public int RTCTimeOutRegister = 10;
        /// <summary> 接收消息的超时时间，小于这个时间可能存在webrtc传输的切换，单位秒 </summary>
        public int RTCTimeOutRecvMsg = 20;
        /// <summary> MqttClientID </summary>
        string mMqttClientID = "";
        /// <summary> mqtt 连接地址 </summary>
        string mMqttUrl = "";
        /// <summary> Mqtt连接端口 </summary>
        int mMqttPort = 0;
        /// <summary> mqtt 连接用户名 </summary>
        string mMqttUserName = string.Empty;
        /// <summary> mqtt 连接密码 </summary>
        string mMqttPassword = string.Empty;
        /// <summary> 设备ID </summary>
        string mTargetID = "";
        /// <summary> ClientID </summary>
        string mClientID = string.Empty;
        /// <summary> AES加密Key </summary>
        string mKey = "";
        /// <summary> AES加密IV </summary>
        string mIV = "";
        /// <summary> Key字节 </summary>
        byte[] mKeyBytes;
        /// <summary> IV字节 </summary>
        byte[] mIVBytes;
        /// <summary> qos级别 </summary>
        MQTTnet.Protocol.MqttQualityOfServiceLevel mQosLevel = MQTTnet.Protocol.MqttQualityOfServiceLevel.ExactlyOnce;
        /// <summary> mqtt客户端 </summary>
        MQTTnet.Client.MqttClient mMqttClient;
        /// <summary> mqtt启动时间 </summary>
        protected DateTimeOffset mMqttStartTime = DateTimeOffset.MinValue;
        /// <summary> 是否注册成功 </summary>
        bool mIsRegistered = false;
        /// <summary> 注册次数 </summary>
        int mRegisterCount = 0;
        /// <summary> 重连次数 </summary>
        int mReconnectCount = 0;
        /// <summary> mqtt消息响应字典，用于记录请求时的method，及时处理响应 </summary>
        Dictionary<int, MqttMethodType> mDictMethod = new Dictionary<int, MqttMethodType>();
        /// <summary> mqtt消息响应字典KEY值 </summary>
        int mMsgID = 0;
        /// <summary> mqtt打开线程 </summary>
        Thread mWorkThread;
        /// <summary> 注册定时器 </summary>
        System.Timers.Timer mRegisterTimer;
        /// <summary> 收到图像帧 </summary>
        bool mHasImage = false;

        #endregion
        #endregion

        #region 构造函数
        /// <summary>
        /// mqtt构造函数
        /// </summary>
        public MqttRTCClient()
        {
        }
        /// <summary>
        ///  mqtt构造函数
        /// </summary>
        /// <param name="mode"> RTC连接方式 </param>
        public MqttRTCClient(RTCMode mode)
        {
            mMode = mode;
        }

        /// <summary>
        ///  mqtt构造函数
        /// </summary>
        /// <param name="mode"> RTC连接方式 </param>
        /// <param name="peerName"> 端点名 </param>
        public MqttRTCClient(RTCMode mode, string peerName)
        {
            // The PeerName set here is what StartSignal compares against, and removes from MyRTC,
            // on the next start.
            mMode = mode;
            PeerName = peerName;
        }
        #endregion 构造函数

        #region 共有方法
        /// <summary>
        /// 取消订阅关闭Mqtt
        /// </summary>
        public async void CloseMqttAsync()
        {
            // This is an async void wrapper, so callers such as Stop cannot await it and the close
            // may still be running when they continue. CloseMqttCoreAsync catches its own
            // exceptions.
            await CloseMqttCoreAsync();
        }

        /// <summary>
        /// 取消订阅关闭Mqtt
        /// </summary>
        async Task CloseMqttCoreAsync()
        {
            Log("MqttRTCClient::CloseMqttAsync", true);

            try
            {
                if (mMqttClient != null)
                {
                    MyMqtt.RemoveMqtt(mMqttClient);

                    // The handlers come off before the disconnect, so OnMqttDisconnected does not
                    // run for this deliberate close and cannot start its reconnect attempts.
                    mMqttClient.ApplicationMessageReceivedAsync -= OnMqttMessageReceived;
                    mMqttClient.ConnectedAsync -= OnMqttConnected;
                    mMqttClient.DisconnectedAsync -= OnMqttDisconnected;
                    mMqttClient.ConnectingAsync -= OnMqttConnecting;

                    // The stop goes out on this client, which leaves the field at once: an open that
                    // follows (a restart) makes its own client instead of reusing this closing one.
                    var client = mMqttClient;
                    if (client.IsConnected)
                    {
                        // SendRequestAsync runs synchronously up to the MQTTnet publish call, so
                        // the webrtc_stop goes out on this client before the field is cleared.
                        // Like any request expecting a response, it also records a pending id.
                        var stop = SendRequestAsync(MqttMethodType.webrtc_stop);
                        mMqttClient = null;
                        await stop;
                        var options = new MqttClientDisconnectOptions
                        {
                            Reason = MqttClientDisconnectReason.NormalDisconnection,
                            ReasonString = "MqttRTCClient::CloseMqttAsync"
                        };

                        await client.DisconnectAsync(options, CancellationToken.None);
                    }

                    // The client is disposed whether or not it was connected.
                    client.Dispose();
                    // This covers the path where no stop was sent. If another open has already put
                    // a new client in the field, that one is left alone.
                    if (mMqttClient == client)
                        mMqttClient = null;
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "MqttRTCClient::CloseMqttAsync");
            }
        }


        /// <summary>
        /// 打开并连接Mqtt
        /// </summary>
        /// <returns></returns>
        public async Task<bool> OpenMqttAsync(string registUrl, bool forceReopen = false)
        {
            Log($"OpenMqttAsync [{registUrl}] forceReopen: {forceReopen}", true);
            bool openRet = false;
            try
            {
                // The existing client is reused only when MyMqtt returns the very client held
                // here, it is still connected and no reopen is forced. Then OnMqttConnected is run
                // directly with an empty result, so subscriptions and the work thread start just
                // as after a fresh connect.
                var newMqtt = MyMqtt.GetMqtt(mMqttUrl, mMqttPort, mMqttClientID, mMqttUserName, mMqttPassword);

                if (newMqtt != null && newMqtt == mMqttClient && mMqttClient.IsConnected && !forceReopen)
                {
                    OnMqttConnected(new MqttClientConnectedEventArgs(new MqttClientConnectResult()));
                    openRet = true;
                }
                else
                {
                    // Every other case closes the current client first. That normally leaves
                    // mMqttClient null, so the block below builds a new client with the three
                    // handlers attached.
                    await CloseMqttCoreAsync();

                    // Logs the time since StartSignal recorded mMqttStartTime, under DeviceKey;
                    // the viewer's GetFps prints these entries.
                    TimeSpan t = DateTimeOffset.Now.Subtract(mMqttStartTime);
                    MyLog.LogAddByKey(DeviceKey, "OpenMqttAsync", t.TotalSeconds);

                    if (mMqttClient == null)
                    {
                        mMqttClient = MyMqtt.CreateMqtt(mMqttUrl, mMqttPort, mMqttClientID, mMqttUserName, mMqttPassword, true);
                        mMqttClient.ApplicationMessageReceivedAsync += OnMqttMessageReceived;
                        mMqttClient.ConnectedAsync += OnMqttConnected;
                        mMqttClient.DisconnectedAsync += OnMqttDisconnected;
                    }

                    // Connects with a 30-second timeout, using MQTT 3.1.1 over plain TCP to the
                    // host and port produced by SetUrlAndPort.
                    var options = new MqttClientOptions()
                    {
                        Timeout = TimeSpan.FromSeconds(30), //连接超时
                        ClientId = mMqttClientID,
                        ProtocolVersion = MQTTnet.Formatter.MqttProtocolVersion.V311,

                        Credentials = new MqttPassword
                        {
                            UserName = mMqttUserName,
                            Password = mMqttPassword,
                        },
                        ChannelOptions = new MqttClientTcpOptions
                        {
                            Server = mMqttUrl,
                            Port = mMqttPort
                        }
                    };

                    Log($"Mqtt连接 ClientId[{MqttClientID}] MqttUrl[{MqttUrl}] MqttPort[{MqttPort}] MqttUserName[{MqttUserName}] MqttPassword[***]", true);
                    // Only a Success result code counts. A refused or timed-out connect that
                    // throws is caught below and also yields false.
                    var mqttConnectResult = await mMqttClient.ConnectAsync(options);
                    openRet = (mqttConnectResult.ResultCode == MqttClientConnectResultCode.Success);
                }
            }
            catch (Exception ex)
            {
                LogException(ex);
            }

            Log($"OpenMqttAsync [{registUrl}] forceReopen: {forceReopen} result: {openRet}", openRet);
            return openRet;
        }


        /// <summary>
        /// 设置分享命令下发，注册分享
        /// </summary>
        /// <returns></returns>
        bool RegisterClient(bool forceRegister = false)
        {
            // Returns true only when registration is already done or MQTT is not in use. While a
            // request is in flight it returns false, and the timer calls it again through
            // OnRegisterTimerElapsed until the register response sets mIsRegistered.
            if (!mIsStarted)
                return false;

            if (!IsUseMqtt)
            {
                mIsRegistered = true;
                return true;
            }

            // Once registered, a timer tick lands here and only stops the timer; forceRegister
            // skips this check and sends again.
            if (mIsRegistered && !forceRegister)
            {
                if (mRegisterTimer != null)
                    mRegisterTimer.Stop();

                return true;
            }

            if (mRegisterTimer == null)
            {
                mRegisterTimer = new System.Timers.Timer();
                mRegisterTimer.Interval = 1000;
                mRegisterTimer.Elapsed += OnRegisterTimerElapsed;
            }

            // Worked count: calls 1 to 4 tick every second, the 5th switches the interval to 2
            // seconds, and the 11th returns false without sending or restarting the timer. That
            // ends the retries until notify_online or Stop resets the count.
            mRegisterCount++;
            mRegisterTimer.Stop();
            if (mRegisterCount == 5)
                mRegisterTimer.Interval = 2000;

            if (mRegisterCount > 10) //一直连不上
                return false;

            List<object> objPara = new List<object>();
            objPara.Add(mClientID);

            // Sent encrypted with the target ID as IV and with a response id, so each retry adds
            // its own entry to mDictMethod. The reply with flag ok is handled in
            // HandleViewerSignalAsync.
            SendRequestAsync(MqttMethodType.register_addClient, objPara, false, true, "");

            mRegisterTimer.Start();

            return false;
        }

        /// <summary>
        /// System.Timers raises Elapsed on a thread-pool thread, so registration retries run apart
        /// from the work thread.
        /// </summary>
        void OnRegisterTimerElapsed(object sender, System.Timers.ElapsedEventArgs e) => RegisterClient();

        /// <summary>
        /// 注册主题，对端发送过来的注册通知
        /// </summary>
        public string TopicRegister => $"regist/to_hub/{mTargetID}/{(int)mDeviceType}/{(int)mFeatureType}";

        /// <summary>
        /// 广播
        /// </summary>
        public string TopicBroadcast => $"regist/broadcast/{mTargetID}/{(int)mDeviceType}/{(int)mFeatureType}";

        /// <summary>
        /// 对端发送上来的主题
        /// </summary>
        public string TopicToClient => $"{mTargetID}/to_client/{mClientID}/{(int)mDeviceType}/{(int)mFeatureType}";

        /// <summary>
        /// 发往对端的主题
        /// </summary>
        public string TopicToTarget => $"{mTargetID}/to_target/{mClientID}/{(int)mDeviceType}/{(int)mFeatureType}";

        /// <summary>
        /// AES解密
        /// </summary>
        /// <param name="arrData"></param>
        /// <param name="Key"></param>
        /// <param name="Iv"></param>
        /// <returns></returns>
        public static byte[] AES_decrypt(byte[] arrData, byte[] Key, byte[] Iv)
        {
            // CBC with PKCS7 is the scheme used in both directions, the same as AES_encrypt's
            // short overload.
            return AES_decrypt(arrData, Key, Iv, CipherMode.CBC, PaddingMode.PKCS7);
        }

        /// <summary>
        /// AES解密
        /// </summary>
        /// <param name="arrData"></param>
        /// <param name="Key"></param>
        /// <param name="Iv"></param>
        /// <returns></returns>
        public static byte[] AES_decrypt(byte[] arrData, byte[] Key, byte[] Iv, CipherMode mode, PaddingMode padding)
        {
            byte[] result = null;

            try
            {
                // Returns null on any failure; callers take that as the signal to try another IV
                // or to fall back to the raw bytes.
                var aes = new RijndaelManaged();
                aes.KeySize = 128;
                aes.BlockSize = 128;
                aes.Mode = mode;
                aes.Padding = padding;
                // Assigning Key resizes KeySize to the key's length when it is 16, 24 or 32 bytes,
                // so the 128 above is only a starting value. Any other key length, or an IV that
                // isn't 16 bytes, throws and ends in a null result.
                aes.Key = Key;
                aes.IV = Iv;

                using (ICryptoTransform cTransform = aes.CreateDecryptor())
                {
                    using (var ms = new System.IO.MemoryStream())
                    {
                        using (CryptoStream cStream = new CryptoStream(ms, cTransform, CryptoStreamMode.Write))
                        {
                            cStream.Write(arrData, 0, arrData.Length);
                            // FlushFinalBlock checks and strips the padding, so a wrong key
                            // usually fails here. A wrong IV only garbles the first 16-byte block
                            // and still succeeds, which is why OnMqttMessageReceived also checks
                            // the text.
                            cStream.FlushFinalBlock();
                        }

                        result = ms.ToArray();
                    }
                }

                aes.Dispose();
            }
            catch { }

            return result;
        }

        /// <summary>
        /// AES加密
        /// </summary>
        /// <param name="arrData"></param>
        /// <param name="Key"></param>
        /// <param name="Iv"></param>
        /// <returns></returns>
        public static byte[] AES_encrypt(byte[] arrData, byte[] Key, byte[] Iv)
        {
            return AES_encrypt(arrData, Key, Iv, CipherMode.CBC, PaddingMode.PKCS7);
        }

        /// <summary>
        /// AES加密
        /// </summary>
        /// <param name="arrData"></param>
        /// <param name="Key"></param>
        /// <param name="Iv"></param>
        /// <param name="mode"></param>
        /// <param name="padding"></param>
        /// <returns></returns>
        public static byte[] AES_encrypt(byte[] arrData, byte[] Key, byte[] Iv, CipherMode mode, PaddingMode padding)
        {
            byte[] result = null;

            try
            {
                var aes = new System.Security.Cryptography.RijndaelManaged();
                aes.KeySize = 128;
                aes.BlockSize = 128;
                aes.Mode = mode;
                aes.Padding = padding;
                aes.Key = Key;
                aes.IV = Iv;

                // Built the same way as AES_decrypt. PKCS7 always adds padding, so the output is
                // the input rounded up to the next 16-byte multiple: 20 bytes in give 32 out, and
                // 32 bytes in give 48.
                using (ICryptoTransform cTransform = aes.CreateEncryptor(aes.Key, aes.IV))
                {
                    using (var ms = new System.IO.MemoryStream())
                    {
                        using (CryptoStream cStream = new CryptoStream(ms, cTransform, CryptoStreamMode.Write))
                        {
                            cStream.Write(arrData, 0, arrData.Length);
                            cStream.FlushFinalBlock();
                        }

                        result = ms.ToArray();
                    }
                }

                aes.Dispose();
            }
            catch { }

            return result;
        }

        #endregion

        #region 核心私有方法

        /// <summary>
        /// 订阅主题
        /// </summary>
        /// <param name="topic"></param>
        /// <returns></returns>
        async Task<bool> SubscribeAsync(string topic)
        {
            // In websocket mode there is nothing to subscribe, so success is reported.
            bool ret = false;

            if (!IsUseMqtt)
            {
                ret = true;
                return ret;
            }

            var subscribeResult = await mMqttClient.SubscribeAsync(topic, mQosLevel);

            #region 打印日志
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("SubscribeAsync");
            sb.AppendLine($"Topic:{topic}");
            if (!string.IsNullOrEmpty(subscribeResult.ReasonString))
                sb.AppendLine($"ReasonString:" + subscribeResult.ReasonString.ToString());
            foreach (var item in subscribeResult.Items)
            {
                sb.AppendLine("ResultCode:" + item.ResultCode.ToString());
                // Granted QoS 0, 1 and 2 are the lowest enum values and every failure code is
                // higher, so a single granted item is enough for true.
                if (item.ResultCode <= MqttClientSubscribeResultCode.GrantedQoS2)
                    ret = true;
            }
            sb.AppendLine("ret:" + ret.ToString());
            Log(sb.ToString(), ret);
            #endregion

            return ret;
        }

        /// <summary>
        /// 返回错误
        /// </summary>
        async Task<bool> SendErrorAsync(string errJson, int errCode = -32700, string errMsg = "Invalid JSON was received by the server. An error occurred on the server while parsing the JSON text.", int id = -1
            )
        {
            // Builds a JSON-RPC-style error holding a code and a message, with the offending text
            // appended to the message after a CRLF.
            var errDict = new Dictionary<object, object>
            {
                [MyDefine.CzbjdJsonKey_code] = errCode,
                [MyDefine.CzbjdJsonKey_message] = errMsg + "\r\n" + errJson
            };

            var errBody = new Dictionary<object, object>
            {
                [MyDefine.CzbjdJsonKey_jsonrpc] = MyDefine.CzbjdJsonKey_CzbSignalVersion,
                [MyDefine.CzbjdJsonKey_error] = errDict
            };

            // Only a positive id is echoed; otherwise the id is sent as null.
            if (id > 0)
                errBody[MyDefine.CzbjdJsonKey_id] = id;
            else
                errBody[MyDefine.CzbjdJsonKey_id] = null;

            bool ret = false;
            // Errors go unencrypted to TopicBroadcast, which both roles subscribe to in
            // OnMqttConnected.
            if (IsUseMqtt)
            {
                var json = MyJson.SerializeToJsonString(errBody);
                var arrData = Encoding.UTF8.GetBytes(json);
                ret = await PublishAsync(TopicBroadcast, arrData, json); //发往对应的主题
            }
            else
            {
                ret = SendWebSocketSignal(errBody, "");
            }

            return ret;
        }

        /// <summary>
        /// 一般客户端 -> 房主 的请求消息
        /// </summary>
        /// <param name="methodType"> RTC连接方式 </param>
        /// <param name="objPara"> 参数 </param>
        /// <param name="ignoreResponse"> 忽略响应 </param>
        /// <param name="needEncrypt"> 加密 </param>
        /// <param name="pid"> 进程Id </param>
        /// <returns></returns>
        async Task<bool> SendRequestAsync(MqttMethodType methodType, object objPara = null, bool ignoreResponse = false, bool needEncrypt = true, string pid = "")
        {
            bool ret = false;

            KeyVal objDict = new KeyVal();
            // The method name travels with CzbjdJsonKey_webrtc replaced by CzbjdJsonKey_dl;
            // OnHandleSignalRecv swaps it back before Enum.TryParse.
            objDict.Add(MyDefine.CzbjdJsonKey_method, methodType.ToString().Replace(MyDefine.CzbjdJsonKey_webrtc, MyDefine.CzbjdJsonKey_dl));
            if (objPara != null)
                objDict.Add(MyDefine.CzbjdJsonKey_params, objPara);
            // The id comes from AddMethodRecord, so the response, which carries only the id, can
            // be matched back to this method. Requests with ignoreResponse get no id and no entry.
            if (!ignoreResponse)
                objDict.Add(MyDefine.CzbjdJsonKey_id, AddMethodRecord(methodType));
            objDict.Add(MyDefine.CzbjdJsonKey_jsonrpc, MyDefine.CzbjdJsonKey_CzbSignalVersion);

            if (IsUseMqtt)
            {
                string topic = string.Empty;
                // Register requests go to TopicRegister and notify_online to TopicBroadcast, both
                // keyed by target, device and feature only. Everything else goes to TopicToClient
                // from the source or TopicToTarget from the viewer, built as
                // target/direction/client/device/feature, e.g. T/to_target/C/3/1.
                switch (methodType)
                {
                    case MqttMethodType.register_addClient:
                        topic = TopicRegister;
                        break;
                    case MqttMethodType.notify_online:
                        topic = TopicBroadcast;
                        break;
                    default:
                        topic = IsSource ? TopicToClient : TopicToTarget;
                        break;
                }

                var json = MyJson.SerializeToJsonString(objDict);
                byte[] arrData = Encoding.UTF8.GetBytes(json);

                if (needEncrypt && mKeyBytes != null)
                {
                    // Register requests always use the hex of mTargetID as IV, because the client
                    // ID becomes the IV only after registration; other requests use mIVBytes.
                    byte[] mIv = methodType == MqttMethodType.register_addClient ? Common.FromHexString(mTargetID) : mIVBytes;
                    var newArrData = AES_encrypt(arrData, mKeyBytes, mIv);
                    // If encryption fails, for instance because mIVBytes is null, the plaintext is
                    // published instead.
                    if (newArrData != null)
                        arrData = newArrData;
                }

                ret = await PublishAsync(topic, arrData, json); //发往对应的主题
            }
            else
            {
                ret = SendWebSocketSignal(objDict, pid);
            }

            return ret;
        }

        /// <summary>
        /// 响应
        /// </summary>
        /// <param name="msgID"> 消息Id </param>
        /// <param name="objResult"> 响应结果 </param>
        /// <param name="pid"> 进程Id </param>
        /// <param name="needEncrypt"> 加密 </param>
        /// <returns></returns>
        async Task<bool> SendResponseAsync(int msgID, object objResult, string pid, bool needEncrypt = true)
        {
            bool ret = false;

            KeyVal objDict = new KeyVal();
            objDict.Add(MyDefine.CzbjdJsonKey_jsonrpc, MyDefine.CzbjdJsonKey_CzbSignalVersion);
            // msgID is the id of the request being answered, so the peer can look it up in its own
            // pending map.
            objDict.Add(MyDefine.CzbjdJsonKey_id, msgID);
            objDict.Add(MyDefine.CzbjdJsonKey_result, objResult);

            if (IsUseMqtt)
            {
                var json = MyJson.SerializeToJsonString(objDict);
                byte[] arrData = System.Text.Encoding.UTF8.GetBytes(json);

                if (needEncrypt && mKeyBytes != null)
                {
                    // Until an IV is set, responses are encrypted with the hex of mTargetID, the
                    // same IV the register request used.
                    byte[] mIv = mIVBytes != null ? mIVBytes : Common.FromHexString(mTargetID);
                    arrData = AES_encrypt(arrData, mKeyBytes, mIv);
                }

                ret = await PublishAsync(TopicToClient, arrData, json); //发往对应的主题
            }
            else
            {
                ret = SendWebSocketSignal(objDict, pid);
            }

            return ret;
        }

        /// <summary>
        /// 发布消息
        /// </summary>
        /// <param name="topic"></param>
        /// <param name="arrData"></param>
        /// <returns></returns>
        async Task<bool> PublishAsync(string topic, byte[] arrData, string msgJson)
        {
            bool ret = false;

            try
            {
                // With no client or a dropped connection, nothing is published and false is
                // returned without an exception.
                if (mMqttClient == null || !mMqttClient.IsConnected)
                    goto done;

                var payload = new MqttApplicationMessageBuilder()
                    .WithTopic(topic)
                    .WithPayload(arrData)
                    .WithQualityOfServiceLevel(mQosLevel)
                    .Build();

                // msgJson is used only for the log, so the log shows the plaintext even when
                // arrData is encrypted.
                var mqttPublishResult = await mMqttClient.PublishAsync(payload);
                ret = mqttPublishResult.IsSuccess;

                #region 打印日志
                StringBuilder sb = new StringBuilder();
                sb.AppendLine("PublishAsync");
                sb.AppendLine($"Topic:{topic}");
                sb.AppendLine($"Qos:" + mQosLevel.ToString());
                sb.AppendLine($"Payload:{msgJson}");
                if (mqttPublishResult != null)
                {
                    sb.AppendLine($"IsSuccess:{mqttPublishResult.IsSuccess}");
                    sb.AppendLine($"ReasonCode:{mqttPublishResult.ReasonCode}");
                    if (mqttPublishResult.ReasonString != null)
                        sb.AppendLine($"ReasonString:" + mqttPublishResult.ReasonString.ToString());
                }
                Log(sb.ToString(), mqttPublishResult.IsSuccess);
                #endregion
            }
            catch (Exception ex)
            {
                LogException(ex, "PublishAsync");
            }

        done:
            return ret;
        }

        /// <summary>
        /// 发送websocket消息
        /// </summary>
        /// <param name="sendDict"></param>
        /// <param name="pid"></param>
        /// <returns></returns>
        bool SendWebSocketSignal(object sendDict, string pid)
        {
            // Only used in websocket mode; with no subscriber the message is dropped and false is
            // returned.
            if (IsUseMqtt || WebSocketSignalSend == null) return false;

            var args = new RTCEventArgs();
            args.SignalBody = sendDict;
            args.Pid = pid;

            // Raised synchronously, so the subscriber's send runs before this returns true; pid is
            // handed over untouched.
            WebSocketSignalSend(this, args);
            return true;
        }

        /// <summary>
        /// 请求与响应绑定
        /// </summary>
        int AddMethodRecord(MqttMethodType methodType)
        {
            // Increments before use: with mMsgID seeded at 1500000 by ResetRTC, the first request
            // gets id 1500001. Entries leave the map when their response arrives or when Stop or
            // ResetRTC clears it.
            mMsgID++;
            mDictMethod.Add(mMsgID, methodType);

            return mMsgID;
        }

        #endregion

        #region 公有方法

        /// <summary>
        /// 重置Mqtt参数
        /// </summary>
        public void ResetMqtt()
        {
            // Key and IV go through their setters, so the byte arrays are nulled too.
            Key = string.Empty;
            IV = string.Empty;
            this.MqttClientID = string.Empty;
            this.MqttUserName = string.Empty;
            this.MqttPassword = string.Empty;
            // An empty URL skips SetUrlAndPort in the setter. With port 0, StartSignal refuses
            // MQTT mode until both are set again.
            this.MqttUrl = string.Empty;
            this.MqttPort = 0;

            // The TURN credentials and server list are cleared as well.
            this.Turn.UserName = string.Empty;
            this.Turn.Password = string.Empty;
            this.Turn.ListUrls.Clear();
        }

        /// <summary>
        /// 设置为高清画质
        /// </summary>
        public void SetFrameAsHD(int maxWidth = 1080)
        {
            // Caps the shorter side at maxWidth and scales the longer side with integer
            // arithmetic. For example, 1440x3200 gives 1080x2400 and 3200x1440 gives 2400x1080,
            // while a device already at or below the cap keeps its size.
            var hdSize = DeviceSize;
            var w1 = hdSize.Width;
            var h1 = hdSize.Height;
            if (w1 < h1)
            {
                if (w1 > maxWidth)
                {
                    h1 = maxWidth * h1 / w1;
                    w1 = maxWidth;
                }
            }
            else if (h1 > maxWidth)
            {
                w1 = maxWidth * w1 / h1;
                h1 = maxWidth;
            }
            // Both dimensions are positive here, so SetFrame uses them as given rather than
            // picking a size from the quality type.
            SetFrame(Fps, Quality, w1, h1, RTCQualityType.Default);
        }

        /// <summary>
        /// 通知对端帧数、缩放比、编码质量变更，调节对端采集参数
        /// </summary>
        /// <param name="fps"> 帧率 </param>
        /// <param name="quality"> 编码质量1到51，数值越大质量越低 </param>
        /// <param name="width"> 缩放图像宽，小于等于0则根据客户端设备尺寸自动适应 </param>
        /// <param name="height"> 缩放图像高，小于等于0则根据客户端设备尺寸自动适应 </param>
        /// <param name="qualityType"> 画质类型 </param>
        public void SetFrame(int fps, RTCQuality quality, int width = 0, int height = 0, RTCQualityType qualityType = RTCQualityType.Default)
        {
            var size = DeviceSize;
            if (width > 0 && height > 0)
            {
                size = new Size(width, height);
            }
            else if (DeviceType == MqttDeviceType.Biz_Android_Daemon || DeviceType == MqttDeviceType.Android)
            {
                size = new Size(DeviceSize.Width / 2, DeviceSize.Height / 2);
                int limitWidth = 540;
                if (size.Width < limitWidth)
                {
                    size = new Size(limitWidth, DeviceSize.Height * limitWidth / DeviceSize.Width);
                }
            }

            //没设置尺寸，按画质设置尺寸
            if (width <= 0 && height <= 0)
                size = RTCClient.GetSuitSize(qualityType, DeviceSize.Width, DeviceSize.Height);

            // The frame rate is clamped: 0 or less becomes 15 and anything above 60 becomes 60, so
            // 90 gives 60.
            if (fps <= 0)
                fps = 15;
            else if (fps > 60)
                fps = 60;

            //设置视频尺寸
            Fps = fps;
            Quality = quality;
            ScreenWidth = size.Width;
            ScreenHeight = size.Height;
            QualityType = qualityType;

            // The parameter order (width, height, fps, quality) matches what
            // HandleSourceSignalAsync reads for webrtc_setFrame at indexes 0 to 3.
            List<object> objPara = new List<object>();
            objPara.Add(ScreenWidth);
            objPara.Add(ScreenHeight);
            objPara.Add(Fps);
            objPara.Add((int)Quality);
            SendRequestAsync(MqttMethodType.webrtc_setFrame, objPara);
        }

        /// <summary>
        /// 设置新的屏幕分辨率
        /// </summary>
        public void SetResolution()
        {
            // Sends the current screen's width and height under the ScreenWidth/ScreenHeight keys;
            // the viewer reads them in its webrtc_setNewResolution case.
            var para = GetResolution(true);
            this.SendRequestAsync(MqttMethodType.webrtc_setNewResolution, para);
        }

        /// <summary>
        /// 停止webrtc
        /// </summary>
        /// <param name="callbackWhenStop"></param>
        public void Stop(bool callbackWhenStop = true)
        {
            try
            {
                // Teardown runs in this order: statistics timer, registration state, pending
                // requests, MQTT close, RTC stop, final report, flags, work thread, then the Stop
                // event.
                MyLog.LogStack(PeerName, "MqttRTCClient.Stop", true);

                if (mTargetDevice != null && mRtcStat != null)
                {
                    mRtcStat.StopTimer();
                }

                // Registration starts over next time, with the count at 0 and the timer back to
                // its 1-second interval after any 2-second stretch.
                mIsRegistered = false;
                mRegisterCount = 0;
                if (mRegisterTimer != null)
                {
                    mRegisterTimer.Interval = 1000;
                    mRegisterTimer.Stop();
                }

                // Responses that arrive after this find no pending id and are only logged.
                mDictMethod.Clear();
                // Fire-and-forget: the webrtc_stop request and the disconnect finish in the
                // background.
                CloseMqttAsync();
                StopRTC();

                //统计
                if (callbackWhenStop && mTargetDevice != null && mRtcStat != null)
                {
                    mRtcStat.ReportFpsCollection(0L);
                }

                // Clearing mIsStarted also stops RegisterClient and the reconnect attempts in
                // OnMqttDisconnected.
                mIsStarted = false;
                mSkipFirstFps = false;

                //关闭线程
                ThreadMgr.Abort(mWorkThread);
                mWorkThread = null;

                // The Stop event goes out when the peer was connected or when the caller asked for
                // callbacks; StartSignal's internal restart passes false.
                if (IsConnected | callbackWhenStop)
                {
                    this.Event.Step = RTCStep.Stop;
                    OnSignalCallback(this, this.Event);
                }
            }
            catch (Exception ex)
            {
                LogException(ex, nameof(Stop));
            }
        }


        /// <summary>
        /// 开始被控分享,forceRestart 切换模式时重启
        /// </summary>
        /// <returns></returns>
        public void StartShare(bool forceRestart = true, RTCMode mode = RTCMode.ScreenShare)
        {
            StartSignal(mode, forceRestart);
        }


        /// <summary>
        /// 开始主控查看
        /// </summary>
        /// <param name="forceRestart"></param>
        /// <returns></returns>
        public void StartView(bool forceRestart = true)
        {
            StartSignal(RTCMode.ScreenViewer, forceRestart);
        }

        /// <summary>
        /// 获取端点名
        /// </summary>
        public static string GetPeerName(MqttDeviceType deviceType, MqttFeatureType featureType, RTCMode mode, string targetID, string clientID, bool newName = false)
        {
            // The name is target_feature_mode_device, using the enum names. newName appends a
            // 14-digit local timestamp and the first six hex digits of a new GUID, so two such
            // names practically never match.
            string peerName = $"{targetID}_{featureType}_{mode}_{deviceType}";
            if (newName)
            {
                peerName = $"{peerName}_{DateTime.Now.ToString("yyyyMMddHHmmss")}_{Guid.NewGuid().ToString("N").Substring(0, 6)}";
            }
            return peerName;
        }

        /// <summary>
        /// 设置URL和端口
        /// </summary>
        /// <param name="urlAndPort"></param>
        public void SetUrlAndPort(string urlAndPort)
        {
            if (string.IsNullOrEmpty(urlAndPort))
                return;

            // The last colon is used, so a scheme prefix with its own colon stays in the host part
            // and is stripped below.
            int findIndex = urlAndPort.LastIndexOf(':');
            if (findIndex > 0)
            {
                int port = quameVik.CoreFoundation.Common.GetInteger(urlAndPort.Substring(findIndex + 1));
                if (port > 0)
                {
                    this.mMqttUrl = urlAndPort.Substring(0, findIndex);
                    this.mMqttPort = port;

                    // The prefix comparison ignores case.
                    if (this.mMqttUrl.StartsWith(MyDefine.MqttRecvScheme, StringComparison.OrdinalIgnoreCase))
                    {
                        this.mMqttUrl = this.mMqttUrl.Substring(MyDefine.MqttRecvScheme.Length); //去除tcp://协议
                    }
                }
            }
        }

        #endregion

        #region 私有方法

        /// <summary>
        /// 启动线程发送或接收对端WebRTC信令
        /// </summary>
        void StartSignal(RTCMode mode, bool forceRestart)
        {
            try
            {
                //记录Mqtt启动时间
                mMqttStartTime = DateTimeOffset.Now;

                //peer name
                string peerName = GetPeerName(mDeviceType, mFeatureType, mMode, mTargetID, mClientID, true);
                // StartSignal always asks for a new time-stamped peer name, so the rename branch
                // below runs on practically every start. mMqttStartTime has just been set for the
                // timing log in OpenMqttAsync.
                Log($"Start: newPeerName={peerName}, forceRestart={forceRestart}", true);

                // Each failed check reports a StartError through OnHandleError and returns without
                // touching the current session.
                if (string.IsNullOrEmpty(mTargetID))
                {
                    OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, "TargetID is Empty", "");
                    goto done;
                }

                if (mode == RTCMode.ScreenViewer && string.IsNullOrEmpty(mClientID))
                {
                    OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, "ClientID is Empty", "");
                    goto done;
                }

                // URL and port are checked only in MQTT mode; websocket mode needs neither.
                if (IsUseMqtt)
                {
                    if (string.IsNullOrEmpty(mMqttUrl))
                    {
                        OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, "No Mqtt Url", "");
                        goto done;
                    }

                    if (mMqttPort <= 0)
                    {
                        OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, "No Mqtt Port", "");
                        goto done;
                    }
                }

                bool peerChanged = false;
                if (PeerName != peerName || forceRestart)
                {
                    // When a name already exists, the old session is stopped without its final fps
                    // report, and the old name is removed from MyRTC before the new one is
                    // registered.
                    if (!string.IsNullOrEmpty(PeerName))
                    {
                        //终端名有变更，要停止后重启
                        Stop(false);
                        MyRTC.RemoveClient(PeerName);

                        peerChanged = true;
                    }

                    PeerName = peerName;
                    MyRTC.GetClient(PeerName, this);
                }

                this.mMode = mode;
                this.HasICEConnected = false;

                // ResetRTC runs only when no previous session was stopped in this call.
                if (!peerChanged)
                {
                    //重置RTC
                    ResetRTC();
                }

                //打开线程，发送对端连接
                if (IsUseMqtt)
                {
                    // Blocks the caller until the connect attempt ends, which the options cap at a
                    // 30-second timeout. Running it through Task.Run keeps its continuations off
                    // the caller's synchronization context, so waiting on Result doesn't hold them
                    // up. On success, OnMqttConnected starts the work thread, not this method.
                    var task = Task.Run(() => OpenMqttAsync(mMqttUrl));
                    var mqttConnR = task.Result;
                    if (!mqttConnR)
                    {
                        OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, "Mqtt Connect Failed", "");
                    }
                }
                else
                {
                    // Without MQTT there is no connected event, so the work thread is started
                    // directly.
                    StartWorkThread();
                }
            }
            catch (Exception ex)
            {
                OnHandleError(RTCStep.Mqtt, RTCErrorType.StartError, ex.ToString(), "");
            }

        done:
            return;
        }

        /// <summary>
        /// 设置要采集或投屏的屏幕序号，如果有多个屏幕时有效
        /// </summary>
        /// <param name="screenIndex"> 屏幕下标，小于0不做设置 </param>
        /// <param name="screenWidth"> 传输相对控制端的图像宽 </param>
        /// <param name="screenHeight"> 传输相对控制端的图像高 </param>
        /// <param name="showMouse"> 显示鼠标 </param>
        /// <param name="qualityType"> 画质类型 </param>
        /// <param name="fps">帧率，数值为1-60，小于0不设置</param>
        public override bool SetScreenIndex(int screenIndex, int screenWidth = 0, int screenHeight = 0, bool showMouse = true, RTCQualityType qualityType = RTCQualityType.Default, int fps = -1, RTCScreenState screenState = RTCScreenState.None)
        {
            // Kept so that SetResolution is sent only when the screen actually changes.
            var oldIndex = ScreenIndex;

            var screens = RTCClient.GetScreensBySort(false);
            // A negative index keeps the current screen, and one past the end is clamped to the
            // last: with 2 screens, 5 becomes 1.
            if (screenIndex < 0)
                screenIndex = ScreenIndex;

            if (screenIndex >= screens.Count)
                screenIndex = screens.Count - 1;

            var screenRect = screens[screenIndex];
            var size = RTCClient.GetSuitSize(qualityType, screenRect.Width, screenRect.Height);
            // An unset width or height falls back to the quality type's size for that screen.
            if (screenWidth <= 0)
                screenWidth = size.Width;
            if (screenHeight <= 0)
                screenHeight = size.Height;

            var retv = base.SetScreenIndex(screenIndex, screenWidth, screenHeight, showMouse, qualityType, fps, screenState);
            if (retv)
            {
                // The peer is told only when the base accepted the change and either the screen
                // index moved or a screen state was given.
                if (screenIndex != oldIndex || screenState != RTCScreenState.None)
                {
                    SetResolution();
                }
            }
            return retv;
        }


        /// <summary>
        /// 重置rtc参数成员
        /// </summary>
        public override void ResetRTC()
        {
            base.ResetRTC();

            this.mHasImage = false;
            ErrorStatus = RTCStatus.None;
            mDictMethod.Clear();
            // Message ids restart from a random point between 1000000 and 1999999, seeded from a
            // new GUID, so a reply carrying an id from an earlier session is unlikely to match a
            // new pending one.
            mMsgID = new Random(BitConverter.ToInt32(Guid.NewGuid().ToByteArray(), 0)).Next(1000000, 2000000);
        }

        /// <summary>
        /// WebRTC事件回调
        /// </summary>
        protected override void OnHandleSignalCallback(object sender, RTCEventArgs e)
        {
            //连接标志
            var method = e.MethodType;
            // This switch only stamps statistics timestamps, each once while it is still MinValue;
            // mRtcStat must already exist, created through TargetDevice.
            switch (method)
            {
                case MqttMethodType.register_addClient:
                    if (mRtcStat.Timestamps.MqttMatch == DateTime.MinValue)
                    {
                        mRtcStat.Timestamps.MqttMatch = DateTime.UtcNow;
                        mRtcStat.LogAddByKey(MqttMethodType.register_addClient.ToString());
                    }
                    break;
                case MqttMethodType.webrtc_start:
                    if (mRtcStat.Timestamps.WebrtcStart == DateTime.MinValue)
                    {
                        mRtcStat.Timestamps.WebrtcStart = DateTime.UtcNow;
                        mRtcStat.LogAddByKey(MqttMethodType.webrtc_start.ToString());
                    }
                    break;
                default:
                    break;
            }

            //信令发送处理
            switch (e.Step)
            {
                // Once the local SDP is ready, it is sent as a webrtc_setRemoteSDP request, which
                // the peer acknowledges with isOk.
                case RTCStep.SetLocalSdp:
                    List<object> objPara = new List<object>();
                    objPara.Add(this.mLocalSdp);
                    SendRequestAsync(MqttMethodType.webrtc_setRemoteSDP, objPara);
                    break;
                case RTCStep.SetLocalAnswer:
                    //主控端不发送answer
                    if (!IsSource)
                    {
                        objPara = new List<object>();
                        objPara.Add(this.mAnswerSdp);
                        SendRequestAsync(MqttMethodType.webrtc_setRemoteSDP, objPara);
                    }
                    break;
                // Each local ICE candidate goes out as its own webrtc_setRemoteICE request.
                case RTCStep.SetLocalIce:
                    objPara = new List<object>();
                    objPara.Add(this.mLocalIce);
                    SendRequestAsync(MqttMethodType.webrtc_setRemoteICE, objPara);
                    break;
                case RTCStep.PeerConnectionState:
                    // Handled once, on the first connected or completed state. Every other state
                    // change goes to the else branch, where any state ordered at or after
                    // IceDisconnected sets ErrorStatus to Error.
                    if (!HasICEConnected && (IceState == RTCIceState.IceConnected || IceState == RTCIceState.IceCompleted))
                    {
                        HasICEConnected = true;

                        if (mRtcStat.Timestamps.IceConnected == DateTime.MinValue)
                        {
                            mRtcStat.Timestamps.IceConnected = DateTime.UtcNow;
                            mRtcStat.LogAddByKey("IceConnected");
                        }

                        // The source marks an image as received at once, starts reporting, then
                        // tells the viewer its screen size.
                        if (IsSource)
                        {
                            mHasImage = true; //测试环境无法调用OnHandleVideoCallback

                            ReportFpsCollectionOnConnected();
                            SetResolution();
                        }
                        else
                        {
                            // The viewer starts the stats wait here only if a frame has already
                            // arrived; otherwise OnHandleVideoCallback starts reporting on the
                            // first frame.
                            if (IceState == RTCIceState.IceConnected && mHasImage)
                            {
                                StartWaitStats();
                            }
                        }
                    }
                    else
                    {
                        if ((int)IceState >= (int)RTCIceState.IceDisconnected)
                        {
                            ErrorStatus = RTCStatus.Error;
                        }
                    }
                    OnSignalCallback(this, e);
                    break;
                case RTCStep.RtcStats:
                    // The first stats event after a start is swallowed. mSkipFirstFps is cleared
                    // again by Stop and by the first video frame, so one more event is dropped
                    // after that frame.
                    if (!mSkipFirstFps)
                    {
                        mSkipFirstFps = true;
                        break;
                    }
                    OnFps?.Invoke(sender, e);
                    OnSignalCallback(this, e);
                    break;
                default:
                    OnSignalCallback(this, e);
                    break;
            }
        }

        /// <summary>
        /// 展开线程进行等待
        /// </summary>
        void StartWaitStats()
        {
            // Runs on a ThreadMgr thread because WaitOne blocks.
            ThreadMgr.Start(WaitStatsThread);
        }

        /// <summary>
        /// 等待统计信息后通知
        /// </summary>
        void WaitStatsThread()
        {
            try
            {
                PrintRtcState();
                // Waits up to 5 seconds for stats; CandidateStats is raised whether or not they
                // arrived.
                WaitOne(RTCStep.RtcStats, 5.0);
                OnSignalCallback(this, new RTCEventArgs { Step = RTCStep.CandidateStats });
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }
        }

        /// <summary>
        /// 连接成功
        /// </summary>
        public virtual void ReportFpsCollectionOnConnected(bool isReconnect = false)
        {
            // Runs on its own thread because it blocks for up to 5 seconds in WaitOne. The source
            // calls it when ICE connects and the viewer on its first frame.
            ThreadMgr.Start(() =>
            {
                try
                {
                    mRtcStat.Timestamps.FirstImage = DateTime.UtcNow;
                    PrintRtcState();
                    // A reconnect keeps the timer that is already running; only a first connection
                    // starts it.
                    if (!isReconnect)
                        mRtcStat.StartTimer(this);
                    WaitOne(RTCStep.RtcStats, 5.0);

                    // Only the viewer's first connection reports FirstConnected; the source
                    // instead writes the GetFpsText summary to the videoStat log.
                    if (!IsSource && !isReconnect)
                    {
                        mRtcStat.ReportFpsCollection(new RTCError()
                        {
                            Status = RTCStatus.FirstConnected,
                        });
                    }

                    if (IsSource)
                    {
                        MyLog.LogFile("fps" + GetFpsText(new Size(ScreenWidth, ScreenHeight)), "videoStat");
                    }

                    OnSignalCallback(this, new RTCEventArgs { Step = RTCStep.CandidateStats });
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.ToString());
                }
            });
        }

        /// <summary>
        /// 接收到图像
        /// </summary>
        protected override void OnHandleVideoCallback(object sender, RTCEventArgs e)
        {
            // Only the first frame of a started session triggers this block. mSkipFirstFps is
            // re-armed, so the next stats event after this frame is dropped too.
            if (!mHasImage && mIsStarted)
            {
                mHasImage = true;
                mSkipFirstFps = false;
                if (e != null && e.Image != null)
                    Log($"接收首帧 height:{e.Image.Size.Width} width:{e.Image.Size.Height}  rotation: {e.ImageRotate}", true);

                ReportFpsCollectionOnConnected();
            }

            // Every frame, first or not, reaches the base handler.
            base.OnHandleVideoCallback(sender, e);
        }
        #endregion

        #region Mqtt事件处理

        /// <summary>
        /// Mqtt开始连接
        /// </summary>
        async Task OnMqttConnecting(MqttClientConnectingEventArgs arg)
        {
            this.Log($"OnMqttConnecting ClientOptions:\n{arg.ClientOptions.ToString()}", false);
        }

        /// <summary>
        /// Mqtt断开连接
        /// </summary>
        async Task OnMqttDisconnected(MqttClientDisconnectedEventArgs arg)
        {
            // The reason text built here is only for the log.
            StringBuilder sb = new StringBuilder();
            sb.AppendLine($"Reason:{arg.Reason.ToString()}");
            if (arg.ReasonString != null)
                sb.AppendLine($"ReasonString:{arg.ReasonString.ToString()}");
            if (arg.ConnectResult != null)
                sb.AppendLine($"ConnectResult:{arg.ConnectResult.ToString()}");
            if (arg.Exception != null)
                sb.AppendLine($"Exception:{arg.Exception.ToString()}");

            Log($"JavaClient Disconnected From {mMqttUrl}", true);
            Log($"Disconnected Sending Message -->\r\n" + sb.ToString(), true);

            //Mqtt尝试重新连接
            if (mIsStarted && mReconnectCount < 3)
            {
                // While started, reconnects are tried up to three times in a row, each 3 seconds
                // after a drop. The count returns to 0 only when OnMqttConnected finishes its
                // subscriptions. OpenMqttAsync is not awaited here and is forced to build a fresh
                // client.
                await Task.Delay(3000);
                mReconnectCount++;
                OpenMqttAsync(mMqttUrl, true);
            }
        }

        /// <summary>
        /// Mqtt连接成功
        /// </summary>
        async Task OnMqttConnected(MqttClientConnectedEventArgs arg)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine($"ConnectResult:{arg.ConnectResult.ToString()}");
            Log($"JavaClient Connected To {mMqttUrl}: {MqttPort}", true);
            Log($"Connected Sending Message -->\r\n" + sb.ToString(), true);

            // Both roles listen on the broadcast topic, where errors and notify_online travel. A
            // failed subscription reports its own error type and returns without starting the work
            // thread.
            if (!await SubscribeAsync(TopicBroadcast)) //订阅广播
            {
                OnHandleError(RTCStep.Mqtt, RTCErrorType.SubscribeErrorBroadcast, TopicBroadcast, "");
                goto done;
            }

            // The source also subscribes to registrations and announces itself. notify_online is
            // sent unencrypted and makes a waiting viewer register again.
            if (IsSource)
            {
                if (!await SubscribeAsync(TopicRegister)) //订阅注册
                {
                    OnHandleError(RTCStep.Mqtt, RTCErrorType.SubscribeErrorRegister, TopicRegister, "");
                    goto done;
                }
                SendRequestAsync(MqttMethodType.notify_online, 0, false, false);
            }
            else
            {
                // The viewer needs only the topic the source sends to it, which includes its own
                // client ID.
                if (!await SubscribeAsync(TopicToClient)) //订阅对端发送的主题
                {
                    OnHandleError(RTCStep.Mqtt, RTCErrorType.SubscribeErrorToClient, TopicToClient, "");
                    goto done;
                }
            }

            // Reaching this point counts as a good connection. StartWorkThread ignores the call
            // when the thread from an earlier connect is still alive.
            this.mReconnectCount = 0;
            StartWorkThread(); //启动工作线程

        done:
            return;
        }

        /// <summary>
        /// Mqtt收到消息
        /// </summary>
        async Task OnMqttMessageReceived(MqttApplicationMessageReceivedEventArgs arg)
        {
            try
            {
                // Decryption tries mIVBytes first, then the hex of mTargetID. If both fail, the
                // payload is taken as plaintext, which is how unencrypted messages such as
                // notify_online or the register response get through.
                byte[] arrData = arg.ApplicationMessage.Payload;
                byte[] newarrData = null; //解密后的数据
                var bHasTry = false;

                //有可能是客户端直接使用唯一码来解密，但Key就是用唯一码加密的，所以先尝试解密
                if (mKeyBytes != null)
                {
                    if (mIVBytes != null)
                        newarrData = AES_decrypt(arrData, mKeyBytes, mIVBytes);

                    if (newarrData == null)
                    {
                        bHasTry = true;
                        newarrData = AES_decrypt(arrData, mKeyBytes, Common.FromHexString(mTargetID));
                    }
                }

                if (newarrData == null)
                {
                    newarrData = arrData;
                }

                var msgJson = System.Text.Encoding.UTF8.GetString(newarrData).Trim();
                var dictJson = MyJson.ConvertFromJsonStringAsDictionary(msgJson);

                // A wrong IV in CBC only garbles the first block, so a decrypt can succeed and
                // still not yield JSON. A second pass then tries the hex of mClientID if the
                // target-ID IV was already tried, or the target ID otherwise.
                if (!msgJson.StartsWith("{") || dictJson == null || dictJson.Count == 0)
                {
                    if (bHasTry)
                    {
                        newarrData = AES_decrypt(arrData, mKeyBytes, Common.FromHexString(mClientID));
                    }
                    else
                    {
                        newarrData = AES_decrypt(arrData, mKeyBytes, Common.FromHexString(mTargetID));
                    }

                    // A null result from this second decrypt makes GetString throw, which ends in
                    // the catch below as a log entry.
                    msgJson = System.Text.Encoding.UTF8.GetString(newarrData);
                    dictJson = MyJson.ConvertFromJsonStringAsDictionary(msgJson);

                    if (!msgJson.StartsWith("{") || dictJson == null || dictJson.Count == 0)
                    {
                        LogException($"Mqtt消息解析失败: {msgJson}", "brcli_rcpJsonError");
                        // Not awaited; the error goes out on the broadcast topic with a null id.
                        SendErrorAsync(msgJson, -32700, "The received data is an incorrect JSON", -1); //解析失败
                        goto done;
                    }
                }

                Log($"Json: -->\r\n{msgJson}", true);
                // Not awaited; OnHandleSignalRecv catches its own exceptions.
                OnHandleSignalRecv(dictJson, msgJson);
            }
            catch (Exception ex)
            {
                LogException(ex, "brcli_rcpJsonError");
            }

        done:
            return;
        }

        /// <summary>
        /// 处理mqtt消息
        /// </summary>
        /// <param name="dictJson"></param>
        public async Task OnHandleSignalRecv(KeyVal dictJson, string msgJson = "", string pid = "")
        {
            try
            {
                if (dictJson == null)
                    goto done;

                //mqtt消息
                if (string.IsNullOrEmpty(msgJson))
                {
                    // Websocket callers may pass only the dictionary, so the text is rebuilt for
                    // the logs and handlers.
                    msgJson = MyJson.SerializeToJsonString(dictJson);
                }

                //方法作为JSON参数成员
                if (dictJson.ContainsKey(MyDefine.CzbjdJsonKey_method))
                {
                    // The peer's prefix is swapped back and the name is parsed case-insensitively;
                    // a method that MqttMethodType doesn't know is logged and dropped.
                    string method = dictJson[MyDefine.CzbjdJsonKey_method].ToString().Replace(MyDefine.CzbjdJsonKey_dl, MyDefine.CzbjdJsonKey_webrtc);
                    MqttMethodType MethodType = MqttMethodType.unknown;
                    if (!Enum.TryParse(method, true, out MethodType))
                    {
                        LogException($"Mqtt接收消息解析失败: {msgJson}", "brcli_rcpJsonError");
                        goto done;
                    }

                    await DispatchSignalAsync(MethodType, dictJson, msgJson, false, pid);
                }
                else if (dictJson.ContainsKey(MyDefine.CzbjdJsonKey_id)) //响应消息
                {
                    // A message without a method key is a response, and its id must be one this
                    // client still has pending.
                    int msgID = quameVik.CoreFoundation.Common.GetInteger(dictJson[MyDefine.CzbjdJsonKey_id].ToString());
                    // An id is missing here when Stop or ResetRTC cleared it, when it was already
                    // answered, or when this client never sent it.
                    if (!mDictMethod.ContainsKey(msgID)) //method已经被移除，消息处理失败
                    {
                        LogException($"Mqtt响应消息未找到匹配的method解析失败 msgID [{msgID}] 消息: {msgJson}", "brcli_NoMethod");
                        goto done;
                    }

                    var method = mDictMethod[msgID];
                    // The entry is removed before dispatch, so a duplicate response with the same
                    // id is dropped. For example, a webrtc_getSDP sent as id 1500003 comes back as
                    // {"id":1500003,"result":...} and is handled as a webrtc_getSDP response.
                    mDictMethod.Remove(msgID);
                    await DispatchSignalAsync(method, dictJson, msgJson, true, pid);
                }
                else
                {
                    LogException("Mqtt消息错误，不存在method或id" + msgJson, "brcli_rcpJsonError");
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "brcli_rcpJsonMethodError");
            }

        done:
            return;
        }

        /// <summary>
        /// 解析收到的远端消息
        /// </summary>
        async Task DispatchSignalAsync(MqttMethodType methodType, KeyVal dictJson, string msgJson, bool isResponse, string pid)
        {
            //业务：主控发起的初始化，不接受其它主控发送的请求消息
            if (IsSource && !dictJson.ContainsKey(MyDefine.CzbjdJsonKey_id))
            {
                // The source accepts only messages that carry an id; a request without one is
                // answered with an invalid-params error on the broadcast topic.
                LogException($"从终端接收到了请求消息：{msgJson}", "brcli_NoMethod");
                SendErrorAsync(msgJson, -32602, "Invalid method parameter(s).", -1);
                goto done;
            }

            // MsgID stays 0 when the message has no id.
            var MsgID = 0;
            if (dictJson.ContainsKey(MyDefine.CzbjdJsonKey_id))
                MsgID = Common.GetInteger(dictJson[MyDefine.CzbjdJsonKey_id].ToString());

            //处理业务逻辑
            MqttParams para = new MqttParams();
            para.MethodType = methodType;
            para.MsgID = MsgID;
            para.Json = dictJson;
            para.JsonString = msgJson;
            para.IsResponse = isResponse;
            para.Pid = pid;

            if (IsSource)
            {
                await HandleSourceSignalAsync(para);
            }
            else
            {
                await HandleViewerSignalAsync(para);
            }
        done:
            return;
        }

        /// <summary>
        /// 工作处理线程
        /// </summary>
        void StartWorkThread()
        {
            //工作线程
            if (ThreadMgr.CheckThreadIsAlive(mWorkThread))
            {
                this.Log("工作线程已开启，忽略...", true);
                return;
            }

            // The thread is named after PeerName, the same name under which MyRTC holds this
            // client.
            mWorkThread = ThreadMgr.Start(WorkThread, PeerName);
        }

        /// <summary>
        /// 工作线程
        /// </summary>
        void WorkThread()
        {
            try
            {
                // clientName is captured once, so errors name the session that started the thread
                // even if PeerName changes later.
                string clientName = PeerName;

                // The source waits in this order, each step allowed RTCTimeOutRegister (10 s by
                // default): a registration (MQTT only), webrtc_start handled, the answer SDP, then
                // remote ICE. HandleSourceSignalAsync Sets each step. The first timeout reports
                // and ends the thread, so the whole wait can take up to 40 seconds.
                if (IsSource)
                {
                    //等待对方注册，master等待slaver注册
                    if (IsUseMqtt && !WaitOne(RTCStep.MqttRegister, RTCTimeOutRegister))
                    {
                        OnHandleError(RTCStep.MqttRegister, RTCErrorType.RegisterTimeout, string.Empty, clientName);
                        goto done;
                    }

                    //等待处理完webrtc_start
                    if (!WaitOne(RTCStep.Start, RTCTimeOutRegister))
                    {
                        OnHandleError(RTCStep.Start, RTCErrorType.StartError, "Start Signal", clientName);
                        goto done;
                    }

                    //等待answerSdp
                    if (!WaitOne(RTCStep.SetRemoteAnswer, RTCTimeOutRegister))
                    {
                        OnHandleError(RTCStep.SetRemoteAnswer, RTCErrorType.GetAnswerSdpTimeout, string.Empty, clientName);
                        goto done;
                    }

                    //等待ice候选
                    if (!WaitOne(RTCStep.SetRemoteIce, RTCTimeOutRegister))
                    {
                        OnHandleError(RTCStep.SetRemoteIce, RTCErrorType.GetRemoteIceTimeout, string.Empty, clientName);
                        goto done;
                    }
                }
                else
                {
                    //启动本地RTC
                    if (!StartRTC(this.Mode, false))
                    {
                        OnHandleError(RTCStep.Start, RTCErrorType.StartError, "StartRTC", clientName);
                        goto done;
                    }

                    // In MQTT mode the viewer registers with retries and waits for the ok response
                    // to Set MqttRegister. In websocket mode it sends webrtc_start at once,
                    // without awaiting it.
                    if (IsUseMqtt)
                    {
                        RegisterClient();

                        if (!WaitOne(RTCStep.MqttRegister, RTCTimeOutRegister))
                        {
                            // If the flag was set in the meantime, a timeout ends the thread
                            // without an error report.
                            if (!this.mIsRegistered)
                                OnHandleError(RTCStep.MqttRegister, RTCErrorType.RegisterTimeout, string.Empty, clientName);
                            goto done;
                        }
                    }
                    else
                    {
                        //主动调用start，告诉远方要开启webrtc
                        SendStartAsync();
                    }

                    //等待Offer
                    if (!WaitOne(RTCStep.MqttWaitingSdp, RTCTimeOutRecvMsg))
                    {
                        OnHandleError(RTCStep.MqttWaitingSdp, RTCErrorType.GetOfferSdpTimeout, string.Empty, clientName);
                        goto done;
                    }

                    //等待ICE
                    var loopCount = 0;
                    // ICE is awaited in 3-second slices, asking again with webrtc_getICE after
                    // each miss. With RTCTimeOutRecvMsg at 20, the misses at 3, 6, ..., 18 s each
                    // send a request (six in all), and the 7th miss brings the total to 21 > 20
                    // and reports the timeout.
                    var waitSecond = 3;
                    while (!WaitOne(RTCStep.MqttWaitingICE, waitSecond))
                    {
                        loopCount += waitSecond;
                        if (loopCount > RTCTimeOutRecvMsg)
                        {
                            OnHandleError(RTCStep.MqttWaitingICE, RTCErrorType.GetRemoteIceTimeout, string.Empty, clientName);
                            goto done;
                        }

                        SendRequestAsync(MqttMethodType.webrtc_getICE); //如果没有收到或出错时应答要求重发一次
                    }
                }
            }
            catch (Exception ex)
            {
                LogException(ex);
            }

        done:
            return;
        }

        /// <summary>
        /// json中取出sdp
        /// </summary>
        bool ParseSdp(KeyVal jsonDict, bool isAnswer)
        {
            // Both roles use this: the viewer passes false for the offer, and the source passes
            // true for the answer.
            bool bSuccess = false;

            object objResult = null;
            // A response carries the SDP in result and a request carries it in params; neither key
            // means failure.
            if (jsonDict.ContainsKey(MyDefine.CzbjdJsonKey_result))
                objResult = jsonDict[MyDefine.CzbjdJsonKey_result];
            else if (jsonDict.ContainsKey(MyDefine.CzbjdJsonKey_params))
                objResult = jsonDict[MyDefine.CzbjdJsonKey_params];
            else
            {
                Log("returnCode返回结果根本不存在", false);
                goto done;
            }

            string sdp = String.Empty;
            // For a list, the first element is the SDP. For a string, the first element is taken
            // if it parses as a JSON array, otherwise the whole string. Any other shape leaves the
            // SDP empty.
            if (objResult is System.Collections.Generic.List<object>)
            {
                sdp = (objResult as List<object>)[0].ToString();
            }
            else if (objResult is string)
            {
                sdp = objResult.ToString();
                var jsonObject = JsonParser.ParseJson(sdp);
                if (jsonObject != null && jsonObject is IJsonArray)
                {
                    sdp = (jsonObject as IJsonArray)[0].ToString();
                }
            }

            // Empty text or "0" counts as no SDP and returns false without applying anything.
            if (!string.IsNullOrEmpty(sdp) && sdp != "0")
            {
                if (isAnswer)
                {
                    SetAnswerSdp(sdp);
                }
                else
                {
                    SetRemoteSdp(sdp);
                }

                bSuccess = true;
            }
        done:
            return bSuccess;
        }

        /// <summary>
        /// json中取出ICE
        /// </summary>
        bool ParseIce(KeyVal jsonDict)
        {
            // Uses the same lookup as ParseSdp: result for responses, params for requests.
            bool bSuccess = false;

            object objResult = null;
            if (jsonDict.ContainsKey(MyDefine.CzbjdJsonKey_result))
                objResult = jsonDict[MyDefine.CzbjdJsonKey_result];
            else if (jsonDict.ContainsKey(MyDefine.CzbjdJsonKey_params))
                objResult = jsonDict[MyDefine.CzbjdJsonKey_params];
            else
            {
                Log("returnCode返回结果根本不存在", false);
                goto done;
            }

            if (objResult is System.Collections.Generic.List<object>)
            {
                foreach (var item in objResult as System.Collections.Generic.List<object>)
                {
                    // Dictionary items are single candidates and are re-serialized as JSON; other
                    // items go through SetRemoteIceItem, which also unpacks arrays.
                    if (item is System.Collections.Generic.Dictionary<object, object>)
                    {
                        var ice = quameVik.CoreFoundation.MyJson.SerializeToJsonString(item, true, false);
                        SetRemoteIce(ice);
                    }
                    else
                    {
                        SetRemoteIceItem(item.ToString());
                    }
                }
                // A list counts as success even if it is empty or its items add nothing.
                bSuccess = true;
            }
            else if (objResult is string)
            {
                // The source's webrtc_getICE reply is a JSON array string, so it lands here and
                // SetRemoteIceItem splits it into one SetRemoteIce call per candidate.
                SetRemoteIceItem(objResult.ToString());
                bSuccess = true;
            }

        done:
            return bSuccess;
        }

        /// <summary>
        /// Applies a single candidate text, or, when the text parses as a JSON array, each element
        /// re-serialized with SaveString.
        /// </summary>
        void SetRemoteIceItem(string item)
        {
            var jsonObject = JsonParser.ParseJson(item);
            if (jsonObject is IJsonArray)
            {
                foreach (var icejsonitem in (jsonObject as JsonArray))
                {
                    SetRemoteIce(quameVik.CoreFoundation.JsonParser.SaveString(icejsonitem));
                }
            }
            else
            {
                SetRemoteIce(item);
            }
        }

        #region 解析信令

        /// <summary>
        /// 发往对端
        /// </summary>
        /// <returns></returns>
        protected System.Collections.Generic.Dictionary<object, object> GetResolution(bool refreshScreen = true)
        {
            // The screen list is refreshed unless the capture mode is LocalProcessReceive. The
            // size at ScreenIndex is returned under the two keys that OnHandleResolution reads.
            var dictResolution = new Dictionary<object, object>();

            //主控不改变屏幕大小，非虚拟桌面情况
            if (CaptureMode != RTCCaptureMode.LocalProcessReceive)
                RTCClient.GetScreensBySort(refreshScreen);
            var currRect = RTCClient.mListScreen[this.ScreenIndex];

            dictResolution.Add(MyDefine.CzbjdJsonKey_ScreenWidth, currRect.Width);
            dictResolution.Add(MyDefine.CzbjdJsonKey_ScreenHeight, currRect.Height);

            return dictResolution;
        }

        /// <summary>
        /// 通知主控端屏幕分辨率变化
        /// </summary>
        /// <param name="dictResolution"></param>
        protected void OnHandleResolution(Dictionary<object, object> dictResolution)
        {
            if (dictResolution == null)
                return;
            // Both keys are required; if either is missing, nothing changes and no event is
            // raised.
            if (dictResolution.ContainsKey(MyDefine.CzbjdJsonKey_ScreenWidth) &&
                dictResolution.ContainsKey(MyDefine.CzbjdJsonKey_ScreenHeight))
            {
                // Convert.ToInt32 accepts whatever numeric or string form the JSON parser
                // produced.
                int w = System.Convert.ToInt32(dictResolution[MyDefine.CzbjdJsonKey_ScreenWidth]);
                int h = System.Convert.ToInt32(dictResolution[MyDefine.CzbjdJsonKey_ScreenHeight]);
                this.DeviceSize = new Size(w, h);
                this.OnSignalCallback(this, new RTCEventArgs() { Step = RTCStep.SetResolution });
            }
        }

        #endregion

        #region 业务处理
        protected override StringBuilder GetFps()
        {
            var builder = base.GetFps();
            // The viewer appends the MyLog entries kept under DeviceKey, such as the OpenMqttAsync
            // timing.
            if (mMode == RTCMode.ScreenViewer)
            {
                builder.AppendLine("\r\n");
                builder.AppendLine(MyLog.LogGetByKey(DeviceKey));
            }
            return builder;
        }

        /// <summary>
        /// 统计码流
        /// </summary>
        /// <returns></returns>
        public Dictionary<object, object> GetFpsDict(Size imgSize)
        {
            Dictionary<object, object> fpsDict = new Dictionary<object, object>();

            try
            {
                // Returns an empty dictionary when the video RTP, transport or candidate-pair
                // stats are missing.
                if (this.RtpVideo != null && this.Transport != null && this.CandidatePair != null)
                {
                    var rtpVideo = this.RtpVideo;
                    var candidatePair = CandidatePair;
                    var rtcPara = RtcPara;
                    var timestamps = RtcStat.Timestamps;

                    // This gives whole seconds of video: a difference of 4,500,000 gives 4, and
                    // anything under 1,000,000 gives 0 and an empty result.
                    long seconds = (rtpVideo.timestamp - FirstRtpVideoTime) / (1000 * 1000);
                    if (seconds <= 0)
                        goto done;

                    // The source reports its current screen, and the viewer reports the peer's
                    // DeviceSize.
                    Size size = (this.IsSource == true) ? GetCurrentScreen(false).Size : this.DeviceSize;
                    Dictionary<object, object> baseDict = new Dictionary<object, object>();
                    Dictionary<object, object> screenDict = new Dictionary<object, object>();
                    Dictionary<object, object> qualityDict = new Dictionary<object, object>();
                    Dictionary<object, object> speedDict = new Dictionary<object, object>();
                    Dictionary<object, object> recvDict = new Dictionary<object, object>();
                    Dictionary<object, object> limmitDict = new Dictionary<object, object>();
                    Dictionary<object, object> bandDict = new Dictionary<object, object>();

                    baseDict.Add("Engine", "WebRtcPpvMobile");
                    baseDict.Add("Direct", this.IsRemote);
                    baseDict.Add("Candidate", string.Format("{0} -> {1}", LocalCandidateType, RemoteCandidateType));
                    baseDict.Add("VideoCodec", CodecVideo);
                    baseDict.Add("AudioCodec", CodecAudio);
                    baseDict.Add("DeviceSize", string.Format("{0} x {1}", size.Width, size.Height));
                    baseDict.Add("ImageSize", string.Format("{0} x {1}", imgSize.Width, imgSize.Height));
                    baseDict.Add("Protocol", this.SignalType.ToString());
                    baseDict.Add("FirstFrameSpend", timestamps.FirstImage.Subtract(timestamps.Start).TotalSeconds.ToString("0.0") + " seconds");
                    baseDict.Add("DataChannel", IsOpenDataChannel);
                    baseDict.Add("Fps", rtcPara.Fps);
                    baseDict.Add("PlayTime", quameVik.CoreFoundation.Utility.FormatDuration(seconds));

                    qualityDict.Add("VideoCodec", CodecVideo);
                    qualityDict.Add("AudioCodec", CodecAudio);
                    speedDict.Add("RoundTripTime", $"{candidatePair.currentRoundTripTime}");
                    speedDict.Add("TotalRoundTripTime", $"{candidatePair.totalRoundTripTime}");

                    // The source gets encoder, screen and send figures, and the viewer decoder and
                    // receive figures. Bitrates are divided by 1000 for Kbits (2,500,000 gives
                    // 2500), and speeds by 1024 for KB/s (51,200 gives 50.0).
                    if (IsSource)
                    {
                        baseDict.Add("AvgQp", rtcPara.AvgQpValue);
                        baseDict.Add("AvgEncodeTime", rtcPara.AvgEncodeTime.ToString("0.00 ms"));
                        qualityDict.Add("EncoderLibrary", "VP8图像引擎");
                        qualityDict.Add("EncoderImplementation", rtpVideo.encoderImplementation);
                        qualityDict.Add("FramesEncoded", rtpVideo.framesEncoded);
                        qualityDict.Add("TotalEncodeTime", rtpVideo.totalEncodeTime);
                        screenDict.Add("ScaleResolution", ScaleResolution.ToString("0.0"));
                        screenDict.Add("FinalSize", string.Format("{0} x {1}", DynamicWidth, DynamicHeight));
                        screenDict.Add("VideoSize", string.Format("{0} x {1} x {2}", size.Width, size.Height, Fps));
                        limmitDict.Add("BytesSent", rtpVideo.bytesSent);
                        limmitDict.Add("Speed", string.Format("{0} KB/s", (rtcPara.Speed / 1024).ToString("0.0")));
                        limmitDict.Add("FramesSent", rtpVideo.framesSent);
                        limmitDict.Add("PacketsSent", rtpVideo.packetsSent);
                        speedDict.Add("TotalPacketSendDelay", $"{rtpVideo.totalPacketSendDelay}");
                        recvDict.Add("QualityLimitationReason", rtpVideo.qualityLimitationReason);
                        recvDict.Add("QualityLimitationResolutionChanges", rtpVideo.qualityLimitationResolutionChanges);
                        recvDict.Add("QualityLimitationDurations", rtpVideo.qualityLimitationDurations);
                        bandDict.Add("RtpSenderTargetBitrate", string.Format("{0} Kbits/秒", rtpVideo.targetBitrate / 1000));
                        bandDict.Add("AvailableOutgoingBitrate", string.Format("{0} Kbits/秒", candidatePair.availableOutgoingBitrate / 1000));
                    }
                    else
                    {
                        qualityDict.Add("FramesDecoded", rtpVideo.framesDecoded);
                        qualityDict.Add("TotalDecodeTime", rtpVideo.totalDecodeTime);
                        limmitDict.Add("BytesReceived", rtpVideo.bytesReceived);
                        limmitDict.Add("Speed", string.Format("{0} KB/s", (rtcPara.Speed / 1024).ToString("0.0")));
                        limmitDict.Add("FramesReceived", rtpVideo.framesReceived);
                        limmitDict.Add("PacketsReceived", rtpVideo.packetsReceived);
                        speedDict.Add("Jitter", rtpVideo.jitter);
                    }

                    recvDict.Add("PliCount", rtpVideo.pliCount);
                    recvDict.Add("NackCount", rtpVideo.nackCount);
                    bandDict.Add("TotalSpeed", string.Format("{0} KB/s", (rtcPara.SpeedAll / 1024).ToString("0.0")));
                    bandDict.Add("TotalRecvSpeed", quameVik.CoreFoundation.Utility.FormatFileSize(rtcPara.DataFlow));

                    // Groups are added only after all of them are built, so an exception earlier
                    // leaves the result empty.
                    fpsDict.Add("基础信息", baseDict);
                    fpsDict.Add("质量信息", qualityDict);
                    // The screen group is filled only for the source and is left out when empty.
                    if (screenDict.Count > 0)
                    {
                        fpsDict.Add("屏幕信息", screenDict);
                    }
                    fpsDict.Add(IsSource ? "发送信息" : "接收信息", limmitDict);
                    fpsDict.Add("时延信息", speedDict);
                    fpsDict.Add("反馈信息", recvDict);
                    fpsDict.Add("带宽信息", bandDict);
                }
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.LogException(ex, nameof(GetFpsDict));
            }

        done:
            return fpsDict;
        }

        public string GetFpsText(Size imgSize)
        {
            StringBuilder builder = new StringBuilder();
            foreach (var pose in GetFpsDict(imgSize))
            {
                if (builder.Length > 0)
                    builder.AppendLine("");
                // Each group heading is padded with dashes to 30 characters, a blank line
                // separates groups, and each entry is written as key, tab, value.
                builder.AppendLine($"{pose.Key.ToString()}".PadRight(30, '-'));

                var value = pose.Value as Dictionary<object, object>;
                foreach (var pose2 in value)
                {
                    builder.AppendLine($"{pose2.Key}\t{pose2.Value}");
                }
            }

            return builder.ToString();
        }
        #endregion

        #region 处理请求及响应

        /// <summary>
        /// 本地发送开始命令
        /// </summary>
        async Task SendStartAsync()
        {
            var objPara = new List<object>();
            // The parameters are the ICE policy as an int and a fresh 32-digit hex GUID; the
            // source also looks for an optional codec at index 2.
            objPara.Add((int)mIcePolicy);
            objPara.Add(Guid.NewGuid().ToString("N"));

            await SendRequestAsync(MqttMethodType.webrtc_start, objPara);
        }

        /// <summary>
        /// 主控端处理收到的消息
        /// </summary>
        async Task HandleViewerSignalAsync(MqttParams para)
        {
            // responseReq only decides logging: messages left unhandled are logged with their JSON
            // in the finally block.
            bool responseReq = false;

            try
            {
                KeyVal response = new KeyVal();

                //请求分发
                var methodType = para.MethodType;
                switch (methodType)
                {
                    case MqttMethodType.register_addClient:
                        {
                            // Accepted once. The first result with flag ok Sets MqttRegister for
                            // the work thread, switches the IV to the client ID, stops the retry
                            // timer and sends webrtc_start.
                            if (!mIsRegistered && para.Json.ContainsKey(MyDefine.CzbjdJsonKey_result))
                            {
                                response = para.Json[MyDefine.CzbjdJsonKey_result] as KeyVal;
                                if (response.ContainsKey(MyDefine.CzbjdJsonKey_flag) &&
                                    response[MyDefine.CzbjdJsonKey_flag].ToString() == MyDefine.CzbjdJsonKey_ok)
                                {
                                    mIsRegistered = true;
                                    this.Set(RTCStep.MqttRegister);

                                    //默认将clientId作为key用于解密
                                    IV = ClientID;

                                    if (mRegisterTimer != null)
                                        mRegisterTimer.Stop();

                                    OnHandleSignalCallback(this, new RTCEventArgs { MethodType = MqttMethodType.register_addClient });

                                    //收到成功响应后发送WebRTCStart命令
                                    await SendStartAsync();
                                    responseReq = true;
                                }
                            }
                        }
                        break;
                    case MqttMethodType.notify_online:
                        //对端上线，重新注册 (a new round of tries, also after the first round gave up)
                        mRegisterCount = 0;
                        RegisterClient(true);
                        responseReq = true;
                        break;
                    case MqttMethodType.webrtc_start:
                        {
                            if (!para.Json.ContainsKey(MyDefine.CzbjdJsonKey_result))
                                break;

                            response = para.Json[MyDefine.CzbjdJsonKey_result] as KeyVal;
                            if (response == null)
                                break;

                            // ok moves on to asking for the SDP and forbidden stops the exchange.
                            // Any other status, such as fail, sends webrtc_start again with a new
                            // GUID.
                            if (response.ContainsKey(MyDefine.CzbjdJsonKey_status))
                            {
                                OnHandleSignalCallback(this, new RTCEventArgs { MethodType = MqttMethodType.webrtc_start });

                                var flag = response[MyDefine.CzbjdJsonKey_status].ToString();
                                if (flag == MyDefine.CzbjdJsonKey_ok)
                                {
                                    await SendRequestAsync(MqttMethodType.webrtc_getSDP);
                                }
                                else if (flag != MyDefine.CzbjdJsonKey_forbidden)
                                {
                                    await SendStartAsync();
                                }
                                responseReq = true;
                            }

                            // The source attaches its screen size under the 屏幕信息 key, which
                            // updates DeviceSize.
                            if (response.ContainsKey("屏幕信息"))
                            {
                                OnHandleResolution(response["屏幕信息"] as KeyVal);
                            }
                        }
                        break;
                    case MqttMethodType.webrtc_getSDP:
                        // A getSDP response carries the source's offer, which is applied as the
                        // remote SDP.
                        if (ParseSdp(para.Json, false))
                        {
                            responseReq = true;
                        }
                        break;
                    case MqttMethodType.webrtc_getICE:
                        if (ParseIce(para.Json))
                        {
                            responseReq = true;
                        }
                        break;
                    case MqttMethodType.webrtc_setRemoteSDP:
                        // Only requests are handled here; the source's acknowledgement of this
                        // side's answer arrives as a response and is only logged.
                        if (!para.IsResponse && ParseSdp(para.Json, false))
                        {
                            //这个一定要发送sdp响应，否则对端的SetRemoteDescription可能返回null
                            await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                            responseReq = true;
                        }
                        break;
                    case MqttMethodType.webrtc_setRemoteICE:
                        if (!para.IsResponse && ParseIce(para.Json))
                        {
                            await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                            this.Event.Step = RTCStep.SetRemoteIce;
                            this.OnSignalCallback(this, this.Event);
                            responseReq = true;
                        }
                        break;
                    // A stop request from the peer stops local RTC and is acknowledged, but MQTT
                    // stays open.
                    case MqttMethodType.webrtc_stop:
                        StopRTC();
                        await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                        responseReq = true;
                        break;
                    // A response to webrtc_setResolution carries the size in result, while the
                    // source's own setNewResolution and apply requests carry it in params.
                    case MqttMethodType.webrtc_setResolution:
                        if (para.Json.ContainsKey(MyDefine.CzbjdJsonKey_result))
                        {
                            response = para.Json[MyDefine.CzbjdJsonKey_result] as KeyVal;
                            OnHandleResolution(response);
                        }
                        break;
                    case MqttMethodType.webrtc_setNewResolution:
                    case MqttMethodType.webrtc_apply:
                        if (para.Json.ContainsKey(MyDefine.CzbjdJsonKey_params))
                        {
                            response = para.Json[MyDefine.CzbjdJsonKey_params] as KeyVal;
                            OnHandleResolution(response);
                        }
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                LogException(para.JsonString + "\r\n" + ex.ToString(), "OnHandleSignalRecv_DisposeError_" + para.MethodType.ToString());
            }
            finally
            {
                if (!responseReq)
                    Log(para.MethodType.ToString() + "\r\n" + para.JsonString, true);
            }
        }

        /// <summary>
        /// 被控端处理收到的消息
        /// </summary>
        async Task HandleSourceSignalAsync(MqttParams para)
        {
            try
            {
                KeyVal response = new KeyVal();

                //请求分发
                var methodType = para.MethodType;
                switch (methodType)
                {
                    case MqttMethodType.register_addClient:
                        {
                            var paramList = para.Json[MyDefine.CzbjdJsonKey_params] as List<object>;
                            if (paramList != null && paramList.Count == 0)
                            {
                                await SendErrorAsync(para.JsonString, -32700, "The received data is an incorrect JSON", -1);
                                break;
                            }

                            // Sets MqttRegister for the source's work thread.
                            this.Set(RTCStep.MqttRegister);
                            // The client ID must be stored before subscribing and replying,
                            // because TopicToTarget and TopicToClient include it.
                            this.ClientID = (string)paramList[0];
                            await SubscribeAsync(TopicToTarget); //订阅对端发送的主题

                            response.Add(MyDefine.CzbjdJsonKey_flag, MyDefine.CzbjdJsonKey_ok);
                            response.Add("version", Common.GetSoftVersionInt().ToString());
                            // 86400 is one day in seconds.
                            response.Add("expire", 86400);

                            //默认将clientId作为key用于解密
                            this.IV = mClientID;
                            // The reply goes out unencrypted. The IV is switched first, so later
                            // encrypted messages to or from this client use the client ID as IV.
                            await SendResponseAsync(para.MsgID, response, para.Pid, false);
                        }
                        break;
                    case MqttMethodType.notify_online:
                        await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                        break;
                    case MqttMethodType.webrtc_start:
                        {
                            // A second webrtc_start while running is ignored without a reply, so
                            // that request stays pending on the viewer.
                            if (IsStarted)
                                break;

                            this.Set(RTCStep.Start);

                            RTCCodecName codecName = RTCCodecName.H264;
                            string codec = "H264";
                            if (para.Json.ContainsKey(MyDefine.CzbjdJsonKey_params))
                            {
                                var paramList = para.Json[MyDefine.CzbjdJsonKey_params] as List<object>;
                                if (paramList != null)
                                {
                                    if (paramList.Count > 0)
                                        System.Convert.ToInt32(paramList[0]);
                                    if (paramList.Count > 1)
                                        paramList[1].ToString();
                                    if (paramList.Count > 2)
                                    {
                                        // The codec at index 2 is cast to RTCCodecName when it is
                                        // a positive number, otherwise parsed as an enum name, and
                                        // anything unknown falls back to H264; "2", for example,
                                        // gives (RTCCodecName)2.
                                        codec = paramList[2].ToString();
                                        int codecValue = Common.GetInteger(codec);
                                        if (codecValue > 0)
                                            codecName = (RTCCodecName)codecValue;
                                        else if (!Enum.TryParse(codec, out codecName))
                                            codecName = RTCCodecName.H264;
                                        mCodecName = codecName;
                                    }
                                }
                            }

                            // The reply status is ok or fail depending on StartRTC, with the
                            // screen size attached, which the viewer applies to DeviceSize.
                            bool started = StartRTC(mMode, true);
                            response.Add(MyDefine.CzbjdJsonKey_status, started ? MyDefine.CzbjdJsonKey_ok : "fail");
                            response.Add("屏幕信息", GetResolution(true));
                            await SendResponseAsync(para.MsgID, response, para.Pid);
                        }
                        break;
                    case MqttMethodType.webrtc_getSDP:
                        // Without a local SDP, no reply is sent.
                        if (!string.IsNullOrEmpty(mLocalSdp))
                        {
                            await SendResponseAsync(para.MsgID, mLocalSdp, para.Pid);
                        }
                        break;
                    case MqttMethodType.webrtc_getICE:
                        if (!string.IsNullOrEmpty(mLocalIce))
                        {
                            // Each stored candidate string is parsed, and the list is sent as one
                            // JSON array string, which the viewer's ParseIce splits again.
                            var iceList = new List<object>();
                            foreach (var ice in mLocalIceList)
                            {
                                iceList.Add(MyJson.ConvertFromJsonString(ice));
                            }
                            await SendResponseAsync(para.MsgID, MyJson.ConvertToJsonString(iceList, true), para.Pid);
                        }
                        break;
                    case MqttMethodType.webrtc_setRemoteSDP:
                        if (!para.IsResponse)
                        {
                            // SetRemoteAnswer is Set before parsing, so the work thread moves on
                            // even if this SDP does not parse.
                            Set(RTCStep.SetRemoteAnswer);
                            ParseSdp(para.Json, true);
                            await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                        }
                        break;
                    case MqttMethodType.webrtc_setRemoteICE:
                        if (!para.IsResponse)
                        {
                            // As with the SDP, the step is Set before parsing, so the wait ends
                            // even if no candidate is applied.
                            Set(RTCStep.SetRemoteIce);
                            ParseIce(para.Json);
                            await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                            this.Event.Step = RTCStep.SetRemoteIce;
                            this.OnSignalCallback(this, this.Event);
                        }
                        break;
                    case MqttMethodType.webrtc_setFrame:
                        {
                            List<object> resultList = para.Json[MyDefine.CzbjdJsonKey_params] as List<object>;
                            if (resultList != null && resultList.Count < 2)
                                break;

                            int width = System.Convert.ToInt32(resultList[0]);
                            int height = System.Convert.ToInt32(resultList[1]);
                            // fps and quality default to the current values, and a width or height
                            // of 0 or less falls back to mScreenWidth/mScreenHeight. For example,
                            // [0, 0, 30] keeps the size and quality and sets 30 fps.
                            int fps = mFps;
                            int qua = (int)mQuality;

                            //0重置为原始值
                            if (width <= 0)
                                width = mScreenWidth;
                            if (height <= 0)
                                height = mScreenHeight;

                            if (resultList.Count > 2)
                                fps = System.Convert.ToInt32(resultList[2]);
                            if (resultList.Count > 3)
                                qua = System.Convert.ToInt32(resultList[3]);

                            // The new values are applied through SetOptions, acknowledged, then
                            // announced with a SetFrame event for the encoder.
                            SetOptions(fps, width, height, ScreenIndex, qua, ShowMouse, QualityType, RTCScreenState.None);

                            await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);

                            //通知外部调整编码器
                            OnSignalCallback(this, new RTCEventArgs { Step = RTCStep.SetFrame });
                        }
                        break;
                    case MqttMethodType.webrtc_stop:
                        //收到停止请求处理
                        StopRTC();

                        await SendResponseAsync(para.MsgID, MyDefine.CzbjdJsonKey_isOk, para.Pid);
                        break;
                    case MqttMethodType.register_addClientRespond:
                        {
                            // Answers with a fixed online description: platform pc, flag and
                            // status ok, and the software version.
                            var onlineDict = new KeyVal();
                            onlineDict.Add("platform", "pc");
                            onlineDict.Add(MyDefine.CzbjdJsonKey_flag, MyDefine.CzbjdJsonKey_ok);
                            onlineDict.Add("version", Common.GetSoftVersionInt().ToString());
                            onlineDict.Add(MyDefine.CzbjdJsonKey_status, MyDefine.CzbjdJsonKey_ok);
                            await SendResponseAsync(para.MsgID, onlineDict, para.Pid);
                        }
                        break;
                    case MqttMethodType.webrtc_setResolution:
                        // Replies with the current screen size under the keys that the viewer's
                        // OnHandleResolution reads.
                        await SendResponseAsync(para.MsgID, this.GetResolution(true), para.Pid);
                        break;
                    default:
                        // Unsupported methods are logged and answered with a null result, which
                        // still clears the requester's pending id.
                        LogException(para.MethodType.ToString(), "OnHandleSignalRecv_UnSupportMethod");
                        await SendResponseAsync(para.MsgID, null, para.Pid);
                        break;
                }
            }
            catch (Exception ex)
            {
                LogException(para.JsonString + "\r\n" + ex.ToString(), "OnHandleSignalRecv_DisposeError_" + para.MethodType.ToString());
            }
        }
        #endregion

        #endregion
    }
}
