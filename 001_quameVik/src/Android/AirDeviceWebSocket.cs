/*
 * Keeps one WebSocket4Net client per Air device in a static table keyed by DeviceId and drives
 * that connection's life. Static helpers look up the instance, creating it on first use, and pass
 * sends and state checks to it. Opening builds a ws URL from either the bb server address or the
 * device's LAN address and attaches handlers. A background thread then reopens the link if it has
 * not reached Connecting or Open within about a second, and open failures retry through
 * WebSocketConnect after one second. Once the socket opens, pending data is flushed and two timers
 * start: a 30-second heartbeat and a 10-second data heartbeat that sends "h".
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.Sockets;
using System.Threading;
using System.Management;

using System.Timers;
using quameVik.Components;
using CoreTransfer.Core;
using CoreTool.Json;
using Com.Aries.quameVik.Jmdns;
using SuperSocket.ClientEngine;
using WebSocket4Net;
using WebSocket4Net.Protocol;
using NUnit.Framework;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public partial class AirDeviceWebSocket
    {
        //保存当前websocket对应的Dev
        private static Dictionary<string, AirDeviceWebSocket> dictWebSockets = new Dictionary<string, AirDeviceWebSocket>();

        /// <summary>
        /// Supplies the DeviceId, LAN address, port, model key and dynamic data that go into the
        /// connection URL; set only by the constructor.
        /// </summary>
        private AirDevice device;
        /// <summary>
        /// Null before the first open and after CloseWebSocket; OpenWebSocket replaces it only when
        /// it is null or Closed.
        /// </summary>
        private WebSocket webSocket;
        /// <summary>
        /// The getter returns true in every case.
        /// </summary>
        public bool IsLAN
        {
            get
            {
                return true;
            }
        }
        private bool hasOpened;
        /// <summary>
        /// Set in the OpenWebSocket catch block and read at the next construction to choose
        /// DraftHybi10 over Rfc6455.
        /// </summary>
        private bool useDraft10;
        private IAirMobileDeviceData mobileDeviceData;

        /// <summary>
        /// Serializes ProcessMessage, ResolveMessage and the data-heartbeat send, so each instance
        /// handles one message at a time.
        /// </summary>
        private object lockObject = new object();
        /// <summary>
        /// Backing delegate for the websocket_DataReceived event; it is invoked with a null sender.
        /// </summary>
        private EventHandler<DataReceivedEventArgs> dataReceivedHandler;
        /// <summary>
        /// Created lazily by StartHeartBeat and reused by every later start and stop.
        /// </summary>
        private System.Timers.Timer heartBeatTimer;
        private bool heartBeatRunning;
        /// <summary>
        /// The text frame OnDataHeartBeat sends on each tick while the socket is open.
        /// </summary>
        public const string DataHeartBeatPost = "h";
        private System.Timers.Timer dataHeartBeatTimer;
        private bool dataHeartBeatRunning;

        /// <summary>
        /// Only stores its arguments; no connection is made until OpenWebSocket runs.
        /// </summary>
        public AirDeviceWebSocket(AirDevice dev, IAirMobileDeviceData mobileDevice)
        {
            this.device = dev;
            this.mobileDeviceData = mobileDevice;
        }

        /// <summary>
        /// 清除
        /// </summary>
        public static void ClearAirDeviceWebSocket()
        {
            // Takes the same lock as the other static members, so the next GetAirDeviceWebSocket
            // builds a new instance for any device.
            lock (AirDeviceWebSocket.dictWebSockets)
            {
                AirDeviceWebSocket.dictWebSockets.Clear();
            }
        }
      

        /// <summary>
        /// 获取与AirDevice对应的AirDeviceWebSocket
        /// </summary>
        public static AirDeviceWebSocket GetAirDeviceWebSocket(AirDevice dev)
        {
            // Stays null when dev is null, which is the only case that returns null.
            AirDeviceWebSocket wsket = null;
            lock (AirDeviceWebSocket.dictWebSockets)
            {
                if (dev != null)
                {
                    // Lookup and insert happen inside one lock, so two callers with the same
                    // DeviceId share one instance instead of both adding it.
                    if (AirDeviceWebSocket.dictWebSockets.ContainsKey(dev.DeviceId))
                    {
                        wsket = AirDeviceWebSocket.dictWebSockets[dev.DeviceId];
                    }
                    else
                    {
                        // The cast uses as, so DeviceData that is not an IAirMobileDeviceData
                        // leaves mobileDeviceData null, and OnWebsocketClosed then logs "null" for
                        // its id and name.
                        wsket = new AirDeviceWebSocket(dev, dev.DeviceData as IAirMobileDeviceData);
                        AirDeviceWebSocket.dictWebSockets.Add(dev.DeviceId, wsket);
                    }
                    // Runs on every lookup, for both new and cached instances.
                    wsket.AddLocalWebsocketHandler(); //往wsocket中增加监听处理程序
                }
            }
            return wsket;
        }

        /// <summary>
        /// 删除与设备关联的websocket
        /// </summary>
        public static void RemoveAirDeviceWebSocket(string strDeviceId)
        {
            lock (AirDeviceWebSocket.dictWebSockets)
            {
                // An unknown id does nothing; the removed instance is dropped from the table
                // without Close being called on it.
                if (AirDeviceWebSocket.dictWebSockets.ContainsKey(strDeviceId))
                {
                    AirDeviceWebSocket.dictWebSockets.Remove(strDeviceId);
                }
            }
        }
        //为了让每个设备关联唯一复用的
        public static void OpenWebSocket(object objDevice)
        {
            // The single object parameter matches ParameterizedThreadStart; anything that is not
            // an AirDevice becomes null and the overload below returns at once.
            AirDevice dev = objDevice as AirDevice;
            OpenWebSocket(dev, true);
        }

        /// <summary>
        /// 启动连接
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="blnIsLAN"></param>
        public static void OpenWebSocket(AirDevice dev, bool blnIsLAN)
        {
            if (dev == null) return;
            try
            {
                #region 2019-1-25修订：Android 二代上进入系统设置界面后强制关掉设备，换网络后(扩展壳断开Debug线)文件管理器无法再打开官方文件管理器，因为此时wifi是host设置页那个无密码的AP wifi
                //如果设备对象是台式Air，本机没有网络时把blnIsLAN设置为false
                if (dev.DeviceId.Contains("Air"))
                {
                    NetworkInfo net = NetworkInfo.GetDefaultNetConnection();
                    if (net.IPv4GateWay == string.Empty) blnIsLAN = false;
                }
                #endregion

                // Goes through the static SendMessage, so the instance is created if needed; any
                // exception is swallowed.
                AirDeviceWebSocket.SendMessage(dev, "{\"$type\":\"OpenWebsocket\",\"islan\":" + (blnIsLAN ? "1" : "0") + ",\"digestKeyLen\":24}");
            }
            catch { }
        }

        /// <summary>
        /// 发送消息
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="strMessage"></param>
        public static void SendMessage(AirDevice dev, string strMessage)
        {
            if (dev != null)
            {
                // The lookup creates and caches an instance as a side effect for devices not yet
                // in the table.
                AirDeviceWebSocket wsket = AirDeviceWebSocket.GetAirDeviceWebSocket(dev);
                if (wsket != null) wsket.SendMessage(strMessage);
            }
        }

        //websocket是否为Alive
        public static bool WebSocketIsAlive(AirDevice dev)
        {
            if (dev == null) return false;
            // Like WebSocketIsOpen below, this state check also adds a table entry for a device
            // seen for the first time.
            AirDeviceWebSocket wsket = AirDeviceWebSocket.GetAirDeviceWebSocket(dev);
            if (wsket != null) return wsket.WebSocketIsAlive();

            return false;
        }

        //websocket是否为Open
        public static bool WebSocketIsOpen(AirDevice dev)
        {
            if (dev == null) return false;
            AirDeviceWebSocket wsket = AirDeviceWebSocket.GetAirDeviceWebSocket(dev);
            if (wsket != null) return wsket.WebSocketIsOpen();

            return false;
        }

        public void CloseWebSocket()
        {
            // Keeps the Closed handler attached, so closing leads to OnClosed and Reconnect.
            CloseWebSocket(true);
        }

        public void CloseWebSocket(bool blnCanRaiseOnClose)
        {
            // With no client nothing happens, and the heartbeat flags keep their values.
            if (this.webSocket == null) return;

            // Clearing both flags makes the next timer tick of each heartbeat stop itself instead
            // of working.
            HasStarted = false;
            HasDataHeartbeatStarted = false;

            //2016-10-12 增加连接socket关闭后的是否直接触发事件处理
            this.webSocket.Closed -= this.OnClosed;
            // The removal on the line above comes first so that re-adding cannot subscribe
            // OnClosed twice; with false, Close no longer leads to Reconnect.
            if (blnCanRaiseOnClose) this.webSocket.Closed += this.OnClosed;
            try
            {
                // Message and error handlers are removed before Close so no late frames reach
                // ProcessMessage; the Opened handler stays attached.
                this.webSocket.MessageReceived -= OnMessageReceived;
                this.webSocket.MessageReceived -= OnMessageReceivedForToken;
                this.webSocket.Error -= this.OnWebSocketError;
                this.webSocket.Close();
                // Setting null lets the next OpenWebSocket build a fresh client instead of
                // returning early.
                this.webSocket = null;
            }
            catch { }
        }

#region "WebSocket4Net实现"

        public void OpenWebSocket()
        {
            // Uses the bb server address (blnIsLAN true) and an empty lan7bb token.
            OpenWebSocket(true, string.Empty);
        }

        /// <summary>
        /// 启动WebSocket连接
        /// </summary>
        /// <param name="blnIsLAN"></param>
        public void OpenWebSocket(bool blnIsLAN, string strLAN7bbToken)
        {
            try
            {
                // A client that is Connecting, Open or Closing makes the call do nothing, so a
                // second parallel connection is not started.
                if (this.webSocket == null || this.webSocket.State == WebSocketState.Closed)
                {
                    // The old closed client is disposed before it is replaced.
                    if (this.webSocket != null) this.webSocket.Dispose();

                    string strBBServerIP = SocketServerHandler.bb_ip;
                    string strBBServerPort = SocketServerHandler.bb_port;

                    // With blnIsLAN false the link goes straight to the device's LAN IP and port
                    // (the LAN port where the device names none); otherwise it uses the relay
                    // server address.
                    if (!blnIsLAN)
                    {
                        strBBServerIP = this.device.IPForLan;
                        // Example: Port 0 falls back to AirDeviceHelper.BB_LAN_PORT, while Port
                        // 8080 gives "8080".
                        strBBServerPort = this.device.Port > 0 ? this.device.Port.ToString() : AirDeviceHelper.BB_LAN_PORT;
                    }
                    Console.WriteLine("AirDeviceWebSocket OpenWebSocket strBBServerIP = " + strBBServerIP + " ; strBBServerPort = " + strBBServerPort);

                    // Only IdeviceAir fills cpv, as hardware/client/controller versions. In the
                    // URL each "/" becomes "%2F", so "1.0/2.3/4.5" is sent as "1.0%2F2.3%2F4.5".
                    // mn is the model key modulo 10000 (10023 gives 23), and the Ticks timestamp
                    // makes each URL different.
                    string strDeviceCPVersionInfo = string.Empty;
                    if (this.device.DeviceModelKey == AirModelKey.IdeviceAir)
                    {
                        strDeviceCPVersionInfo += this.device.DynamicData["hardwareVersion"];
                        strDeviceCPVersionInfo += "/" + this.device.DynamicData["clientVersion"];
                        strDeviceCPVersionInfo += "/" + this.device.DynamicData["controllerVersion"];
                    }

                    //不带反馈，无需path
                    string strWebSocketURL = string.Format("ws://{0}:{1}/index?di={2}&mn={3}&cpv={4}&islan={5}&timestamp={6}&lan7bb={7}{8}",
                        //IP PORT DEVICE_ID 硬件版本号/air客户端/控制器版本号  islan timestamp 局域网token
                        strBBServerIP, strBBServerPort, this.device.DeviceId, (int)this.device.DeviceModelKey % 10000, strDeviceCPVersionInfo.Replace("/", "%2F"), blnIsLAN ? 1 : 0, DateTime.Now.Ticks, strLAN7bbToken, this.hasOpened ? "&reconnect=true" : string.Empty);
                    var extensions = new List<string>() { "permessage-deflate; client_max_window_bits=15" };

                    //2018-3-22 有的设备需要使用Draft10协议，如果使用Rfc6455时出现异常，重试时切换到Draft10
                    this.webSocket = new WebSocket(strWebSocketURL, "quameVikWebsocketServer", this.useDraft10 ? WebSocketVersion.DraftHybi10 : WebSocketVersion.Rfc6455);
                    // hasOpened is set only after the WebSocket object is built, so a constructor
                    // exception leaves it false, which the catch uses to choose the protocol for
                    // the retry. It also adds "&reconnect=true" to every later URL.
                    this.hasOpened = true;

                    // 1024 × 1024 × 5 = 5,242,880 bytes.
                    this.webSocket.ReceiveBufferSize = 1024 * 1024 * 5;

                    //2016/5/27 优化使用异步接收消息
                    this.webSocket.MessageReceived += this.OnMessageReceived;

                    // Closed leads to OnClosed and Reconnect, and Opened leads to OnOpened, which
                    // starts the heartbeats.
                    this.webSocket.Closed += this.OnClosed;
                    this.webSocket.Error += this.OnWebSocketError;
                    this.webSocket.Opened += this.OnOpened;

                    // Open returns before the handshake ends, which is why the thread below polls
                    // State.
                    this.webSocket.Open();

                    //2016-10-12 使用Polling来模拟websocket，优化容易卡死的问题
                    #region "优化容易卡死的问题"
                    if (!this.blnBBWebsocketMsgPollingMode)
                    {
                        // Polls at most 10 × 100 ms, about one second, while the state is still
                        // Connecting.
                        Thread t = new Thread(() =>
                        {
                            //2017/7/7 1秒内等待websocket的连接准备完毕，完成后进行状态校验
                            for (int i = 0; i < 10; i++)
                            {
                                if (this.webSocket != null && this.webSocket.State == WebSocketState.Connecting)
                                {
                                    Thread.Sleep(100);
                                }
                                else break;
                            }

                            it.Logging.Log("check AirDeviceWebSocket's webSocket on Thread WebSocketState=" + (this.webSocket == null ? "null" : this.webSocket.State.ToString()) + " is_device_online=" + (this.device.IsDeviceOnline() ? "true" : "false"));
                            // Reopens only when a client exists and is neither Connecting nor
                            // Open, for example Closed. A null client, as after CloseWebSocket, is
                            // left alone. The retry always uses the bb address and an empty token,
                            // whatever the original arguments were.
                            if (!(this.webSocket == null || (this.webSocket != null && (this.webSocket.State == WebSocketState.Connecting || this.webSocket.State == WebSocketState.Open))))
                            {
                                it.Logging.Log("Thread OpenWebSocket again");
                                OpenWebSocket(true, string.Empty);
                            }
                        });
                        // A background thread does not keep the process alive at shutdown.
                        t.IsBackground = true;
                        t.Priority = ThreadPriority.AboveNormal;
                        t.Start();
                    }
                    #endregion
                }
            }
            catch (Exception ee)
            {
                // Catches failures from the constructor, Dispose and Open alike.
                it.Logging.ExceptionHandle(ee, "AirDeviceWebSocket OpenWebSocket");

                
                // hasOpened is never cleared, so once any client has been built, every later
                // failure chooses Draft10 for the next attempt.
                if (this.hasOpened) //2018-3-22 有的设备需要使用Draft10协议，如果使用Rfc6455时出现异常，重试时切换到Draft10
                {
                    this.useDraft10 = true;
                }
                else
                {
                    //处理"无效的头文件"问题
                    this.useDraft10 = false;
                }

                //遇到错误时，重试一次连接
                Thread t = new Thread(() =>
                {
                    // After one second, if the link is still not Open, the retry goes through the
                    // token path of WebSocketConnect rather than OpenWebSocket.
                    Thread.Sleep(1000);
                    //遇到系统错误时重开websocket
                    if (this.webSocket == null || (this.webSocket != null && this.webSocket.State != WebSocketState.Open))
                    {
                        WebSocketConnect();
                    }
                });
                t.IsBackground = true;
                t.Priority = ThreadPriority.Highest;
                t.Start();
            }
        }

        /// <summary>
        /// 主动发起连接到Token服务器
        /// </summary>
        public void WebSocketConnect()
        {
            // Returns early when already Open; InitToken has to run before ConnectToken, and
            // failures from either are only logged.
            if (WebSocketIsOpen()) return;
            try
            {
                InitToken();
                ConnectToken();
            }
            catch (Exception ee)
            {
                it.Logging.ExceptionHandle(ee, "AirDeviceWebSocket WebSocketConnect");
            }
        }

        //增加若干websocket处理程序
        public void AddLocalWebsocketHandler()
        {
            if (this.webSocket == null) return;
        }

        /// <summary>
        /// Same result as WebSocketIsOpen: false for no client, otherwise whether State is Open.
        /// </summary>
        public bool WebSocketIsAlive()
        {
            if (this.webSocket == null)
            {
                return false;
            }
            return this.webSocket.State == WebSocketState.Open;
        }

        public WebSocket WebSocket
        {
            get
            {
                return this.webSocket;
            }
        }

        public bool WebSocketIsOpen()
        {
            if (this.webSocket == null)
            {
                return false;
            }
            return this.webSocket.State == WebSocketState.Open;
        }

        /// <summary>
        /// None stands for "no client" as well as its usual meaning.
        /// </summary>
        public WebSocketState GetWebSocketState()
        {
            if (this.webSocket == null) return WebSocketState.None;
            return this.webSocket.State;
        }

        public void SendMessage(string strMessage)
        {
            try
            {
                // An open socket gets the text directly; otherwise it goes to
                // SendMessageMultilinks. Exceptions from either are swallowed, so callers never
                // see a failed send.
                if (WebSocketIsOpen())
                {
                    this.webSocket.Send(strMessage);
                }
                else
                {
                    SendMessageMultilinks(strMessage);
                }
            }
            catch { }
        }

        //异步接收消息
        private void OnMessageReceived(object sender, MessageReceivedEventArgs e)
        {
            try
            {
                // The per-instance lock is also taken by the data heartbeat, so a heartbeat send
                // waits for message processing to finish.
                lock (this.lockObject)
                {
                    ProcessMessage(e.Message);
                }
            }
            catch (Exception ex)
            {
                it.Logging.Log("MsgRecvHandler ex=" + ex.Message);
            }
        }

        /// <summary>
        /// Same body as OnMessageReceived except for the log tag; CloseWebSocket detaches both.
        /// </summary>
        private void OnMessageReceivedForToken(object sender, MessageReceivedEventArgs e)
        {
            try
            {
                lock (this.lockObject)
                {
                    ProcessMessage(e.Message);
                }
            }
            catch (Exception ex)
            {
                it.Logging.Log("OnMessageRecvForToken ex=" + ex.Message);
            }
        }

        private void IgnoreMessage(string message, string data)
        {
            //不做任何处理
        }

        private void ResolveMessage(object sender, MessageReceivedEventArgs e)
        {
            try
            {
                //2016/4/14 预防不同设备间的数据处理混乱，增加线程锁
                lock (lockObject)
                {
                    string strMessage = e.Message;
                    // "ok" frames are dropped; any other text is logged, then turned into UTF-8
                    // bytes and passed to the subscribers.
                    if (strMessage == "ok")
                    {
                        //发送内容，无处理
                    }
                    else
                    {
                        it.Logging.Log("websocket提供数据:" + strMessage);
                        if (dataReceivedHandler != null)
                        {
                            byte[] btData = System.Text.Encoding.UTF8.GetBytes(strMessage);
                            dataReceivedHandler(null, new DataReceivedEventArgs(btData));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                it.Logging.Log("websocket_Message Resolver出错:" + ex.Message + ">" + ex.StackTrace);
            }
        }

        private void OnWebSocketError(object sender, SuperSocket.ClientEngine.ErrorEventArgs e)
        {
        }
        /// <summary>
        /// 接收到websock消息后的处理程序
        /// </summary>
        public event EventHandler<DataReceivedEventArgs> websocket_DataReceived
        {
            add
            {
                // add and remove lock on this, which is a different lock from lockObject.
                lock (this)
                {
                    this.dataReceivedHandler += value;
                }
            }
            remove
            {
                lock (this)
                {
                    this.dataReceivedHandler -= value;
                }
            }
        }


        private void OnDataReceived(object sender, DataReceivedEventArgs e)
        {
            try
            {
                // Blank or whitespace payloads are only logged. Otherwise ResolveData runs first,
                // and then the subscribers get the original bytes, not the decoded string.
                string strData = System.Text.Encoding.UTF8.GetString(e.Data);

                if (string.IsNullOrWhiteSpace(strData))
                {
                    it.Logging.Log("websocket DataReceived async msg_datas=null or empty");
                }
                else
                {
                    ResolveData(strData, string.Empty);

                    if (dataReceivedHandler != null)
                    {
                        dataReceivedHandler(null, new DataReceivedEventArgs(e.Data));
                    }
                }
            }
            catch (Exception ex)
            {
                it.Logging.Log("websocket_DataReceived 出错:" + ex.Message + ">" + ex.StackTrace);
            }
        }
        //websocket客户端正常断开连接
        private void OnClosed(object sender, EventArgs e)
        {
            // Any close seen while this handler is attached leads to Reconnect, including one
            // started by CloseWebSocket(true).
            Reconnect();
        }

        // What waited for the link goes now, and both heartbeats start.
        private void OnOpened(object sender, EventArgs e)
        {
            // Pending data is flushed before either heartbeat timer starts.
            FlushPending();
            StartHeartBeat();
            StartDataHeartBeat();
        }

        //服务端主动关闭
        public void OnWebsocketClosed()
        {
            it.Logging.Log("OnWebsocketClosed1 Alive=" + WebSocketIsAlive() + " DeviceID=" + (mobileDeviceData == null ? "null" : mobileDeviceData.DeviceID) + " DeviceName=" + (mobileDeviceData == null ? "null" : mobileDeviceData.DeviceName));
            // Reconnects only when the socket is not Open; when it is still Open, only the two log
            // lines are written.
            if (WebSocketIsAlive() == false)
            {
                Reconnect();//登录socket
            }
            else
            {
                //这个设备是切换到了3G
            }
            it.Logging.Log("OnWebsocketClosed2");
        }


        //断开WebSocket连接
        private void CloseWithReason(string reason)
        {
            try
            {
                if (this.webSocket != null)
                {
                    // Unlike CloseWebSocket, this leaves webSocket set and its handlers attached,
                    // so OnClosed can still run; exceptions are swallowed.
                    this.webSocket.Close(reason);
                }
            }
            catch { }
        }

#endregion

        /// <summary>
        /// 是否已启动websocket的心跳包
        /// </summary>
        public bool HasStarted { get; set; }

        /// <summary>
        /// 检测一路websocket是否断了
        /// </summary>
        public void StartHeartBeat()
        {
            // Calling it again while started does nothing; the timer and its Elapsed handler are
            // created once, so OnHeartBeat is never attached twice.
            if (HasStarted == false)
            {
                HasStarted = true;
                if (heartBeatTimer == null)
                {
                    heartBeatTimer = new System.Timers.Timer(1000 * 30); //30秒timer
                    heartBeatTimer.Elapsed += new ElapsedEventHandler(this.OnHeartBeat);
                }
                heartBeatTimer.Enabled = true;
            }
        }

        /// <summary>
        /// 停止Timer计时
        /// </summary>
        public void StopHeartBeat()
        {
            // The flag is cleared first; the timer may still be null if StartHeartBeat never ran.
            HasStarted = false;
            if (heartBeatTimer != null) heartBeatTimer.Enabled = false;
        }

        //ping一下各个bb链接的可用性
        public void OnHeartBeat(object sender, System.Timers.ElapsedEventArgs e)
        {
            //在空闲时,禁用时钟以免假死
            heartBeatTimer.Enabled = false;

            // The timer is switched off at the top and on again at the end, so ticks cannot pile
            // up during a slow run; a cleared flag returns without switching it back on.
            if (HasStarted == false)
            {
                StopHeartBeat();
                return;
            }

            IDevice idev = device.DeviceData as IDevice;
            // For a device in DFU nothing happens on this tick, but the timer is still switched
            // back on.
            if (idev != null && idev.CurrentRunType == RunType.DFU)
            {
                //2018-1-23 屏蔽处于DFU状态时的ReadLog
            }
            else
            {
                // This branch logs, notifies SpeedRecordNotify when it is set, then starts a
                // thread and waits at most 10 × 1000 ms for it with Join.
                if (!IsLAN)
                {
                    it.Logging.Log("In HeartBeat 750");
                    if (SpeedRecord.SpeedRecordNotify != null)
                    {
                        SpeedRecord.SpeedRecordNotify(this, new SpeedRecord.SpeedRecordEventArgs()
                        {
                            action = "AirDeviceWebSocket OnHeartBeat WebSocket disconnect"
                        });
                    }
                    Thread t = new Thread(() =>
                    {
                        it.Logging.Log("In HeartBeat thread 789");
                    });
                    t.IsBackground = true;
                    t.Priority = ThreadPriority.Highest;
                    t.Start();
                    t.Join(10 * 1000);
                }
            }

            // The next tick comes 30 seconds later.
            heartBeatTimer.Enabled = true;
        }

        /**
         * 2016-7-14 发送websocket数据心跳包的目的：
         * 1.检测设备的socket是否正常
         * 2.当设备在线时，连接m_bdata_socket
         * 3.让BB找一下websocket数据连接是否丢失，只有这样 app启动时拿不到websocket链接，但拿到websocket就是LAN时，websocket比data_socket先连接时，可以让BB告知websocket丢失，促使data_socket立刻连接上
         */
        /// <summary>
        /// 数据心跳的发送标记
        /// </summary>
        public bool HasDataHeartbeatStarted { get; set; }
        /// <summary>
        /// 开始数据心跳的发送
        /// </summary>
        public void StartDataHeartBeat()
        {
            // Works like StartHeartBeat, but with a 10-second interval and its own flag and timer.
            if (HasDataHeartbeatStarted == false)
            {
                HasDataHeartbeatStarted = true;
                if (dataHeartBeatTimer == null)
                {
                    dataHeartBeatTimer = new System.Timers.Timer(1000 * 10); //10秒
                    dataHeartBeatTimer.Elapsed += new ElapsedEventHandler(this.OnDataHeartBeat);
                }
                dataHeartBeatTimer.Enabled = true;
            }
        }
        /// <summary>
        /// 停止数据心跳的发送
        /// </summary>
        public void StopDataHeartBeat()
        {
            HasDataHeartbeatStarted = false;
            if (dataHeartBeatTimer != null) dataHeartBeatTimer.Enabled = false;
        }

        /// <summary>
        /// 使用websocket发来设备是否在线的标记包
        /// </summary>
        public void OnDataHeartBeat(object sender, ElapsedEventArgs e)
        {
            //在空闲时,禁用时钟以免假死
            dataHeartBeatTimer.Enabled = false;

            // Same self-stop pattern as OnHeartBeat: a cleared flag leaves the timer switched off.
            if (HasDataHeartbeatStarted == false)
            {
                StopDataHeartBeat();
                return;
            }

            // The heartbeat is sent only when IsAllowWriteLog returns false for this key.
            if (it.Logging.IsAllowWriteLog("dev_not_datasocket_set_air_offline_1") == false)
            {
                try
                {
                    // Sends only while the socket is Open, so SendMessage never takes its
                    // multilink path for a heartbeat.
                    lock (lockObject)
                    {
                        //2016-7-14 发送App端到设备端g端的heartbeat包来检测data_socket是否正常
                        if (WebSocketIsAlive()) SendMessage(AirDeviceWebSocket.DataHeartBeatPost);
                    }
                }
                catch { }
            }

            // Switched back on whether or not the send worked, because exceptions are swallowed
            // above.
            dataHeartBeatTimer.Enabled = true;
        }

        /// <summary>
        /// NUnit fixture nested in the class; SetUp gives each test a new, empty message queue.
        /// </summary>
        [TestFixture]
        private class AirDeviceWebSocketTests
        {
            private Queue<AirMsgType> msgQueue;

            [SetUp]
            public void SetUp()
            {
                this.msgQueue = new Queue<AirMsgType>();
            }
        }
    }
}
