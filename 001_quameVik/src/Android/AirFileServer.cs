/*
 * Serves file transfers for one Android device per instance, using an adb port forward to a single
 * local port. Instances returns the cached server for a device ID, and the constructor hooks the
 * device's command socket. OnSocketReceived gathers JSON requests, answers a transfer request with
 * the port and pairing code, sends verify results on separate threads, then waits for the device's
 * acknowledgement. Start sets up the forward and a background ListeningLoop, which handles each
 * accepted data connection on its own thread. ThreadSocketLoop reads a header and hands the socket
 * to the static OnFileReceived event, and Stop undoes the forward, the listener and the thread.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public partial class AirFileServer
    {
        /// <summary>
        /// Set by Start and cleared by Stop; the null check in Start keeps at most one listening
        /// thread per instance.
        /// </summary>
        Thread _thListen = null;//监听线程
        /// <summary>
        /// Static, so subscribers get events from every device's server; raised both when an
        /// acknowledgement matches and when a data connection yields a header.
        /// </summary>
        public static event EventHandler<AirFileArgs> OnFileReceived;
        /// <summary>
        /// Holds command-socket text received so far until it forms one JSON object; reset to empty
        /// after each parsed message.
        /// </summary>
        string _strData = String.Empty;
        /// <summary>
        /// Keyed by device ID; the shown code only ever adds entries here.
        /// </summary>
        static Dictionary<string, AirFileServer> _dctFileServers = new Dictionary<string, AirFileServer>();

        AirUser _user = null;
        AirSocket _socket = null;
        TcpListener _listener = null;
        /// <summary>
        /// Static and shared by every instance, so all devices' servers bind and forward the same
        /// local port 30001.
        /// </summary>
        static int _intFileTransferPort = 30001;
        /// <summary>
        /// String form of the port; sent to the device in the transfer response and searched for in
        /// its acknowledgement.
        /// </summary>
        public static string FileServerPort
        {
            get
            {
                return _intFileTransferPort.ToString();
            }
        }
        Queue<TaskSocketHeader> _taskQueue = new Queue<TaskSocketHeader>();
        Dictionary<string, List<TaskSocketHeader>> _taskDict = new Dictionary<string, List<TaskSocketHeader>>();
        /// <summary>
        /// Pending verifications keyed by the phone ID from the request; ThreadSendVerifyResult
        /// reads an entry, and the acknowledgement handler removes matched or stale ones.
        /// </summary>
        Dictionary<string, TaskSocketHeader> _verifyResults = new Dictionary<string, TaskSocketHeader>();

        /// <summary>
        /// Subscribes to the device's command socket right away, so requests are handled as soon as
        /// Instances creates the server.
        /// </summary>
        private AirFileServer(AirUser user, AirSocket socket)
        {
            try
            {
                _user = user;
                _socket = socket;
                _socket.OnReceived += OnSocketReceived;
            }
            catch (Exception ex)
            {
                AirLogger.Log(AirModelKey.ERROR, AirLogLevel.Error, ex);
            }
        }

        /// <summary>
        /// For a known device ID the cached server is returned and the socket argument is ignored,
        /// so the first socket stays attached; otherwise a new server is created and cached.
        /// </summary>
        public static AirFileServer Instances(AirUser user, AirSocket socket)
        {
            AirFileServer server;
            if (_dctFileServers.ContainsKey(user.DeviceID))
            {
                server = _dctFileServers[user.DeviceID];
            }
            else
            {
                server = new AirFileServer(user, socket);
                _dctFileServers[user.DeviceID] = server;
            }
            return server;
        }

        /// <summary>
        /// Buffers fragments because one JSON request can arrive across several OnReceived calls;
        /// only a complete object is acted on.
        /// </summary>
        private void OnSocketReceived(object sender, SocketEventArgs ex)
        {
            if (AirModelHelper.HasValue(_strData))
            {
                _strData = String.Format("{0}{1}", _strData, ex.Data);
            }
            else
            {

                _strData = ex.Data;
            }
            bool isSucess = Validations.TryParseJSON(_strData);
            if (isSucess)
            {
                JsonObject j = new JsonObject(_strData);
                _strData = String.Empty;
                var fileArgs = new AirFileArgs();
                fileArgs.Header = new TaskSocketHeader();
                int intDevicePairingCode = AirAppHelper.GetDevicePairingCode(_user.DeviceID);
                JsonObject resp;
                // Builds the FILE_TRANSFER_RESPOND header; MessageID joins a fixed prefix with the
                // request id, e.g. id 7 gives LISTENING_FORWARD_POINT:7.
                fileArgs.Header.MessageResult = AirMsgResult.SUCCESS;
                fileArgs.Header.MessageType = AirMsgType.FILE_TRANSFER_RESPOND;
                fileArgs.Header.MessageReferenceID = j.get<int>("id");
                fileArgs.Header.MessageID = "LISTENING_FORWARD_POINT" + ":" + fileArgs.Header.MessageReferenceID.ToString();
                fileArgs.Header.MessageSource = AirServerConfig.DeviceID;
                fileArgs.Header.MessageTarget = _user.DeviceID;
                // The response body tells the device which port to connect to, echoes the target
                // path and id, and carries the pairing code as a string.
                resp = new JsonObject();
                resp.set(AirDeviceModelKey.APP_NAME, AirServerConfig.DeviceName);
                resp.set(AirModelKey.Port, FileServerPort);
                resp.set(AirModelKey.TargetPath, j.get(AirKey.TargetPath));
                resp.set(AirModelKey.ID, fileArgs.Header.MessageReferenceID);
                resp.set(AirModelKey.DevicePairingKey, AirModelHelper.SafeConvert<string>(intDevicePairingCode));
                fileArgs.Header.MessageData = resp;
                // Two sends start here: this thread and the one started by SetVerifyResult both
                // call ThreadSendVerifyResult with true for the source phone ID, each after its
                // own one-second wait.
                new Thread(ThreadSendVerifyResult).Start(j.get(AirKey.SourcePhoneID));
                SetVerifyResult(j.get(AirKey.SourcePhoneID), true);
                // One-shot handler: ev is declared before it is assigned so the lambda can
                // unsubscribe itself on the first message after the response.
                EventHandler<SocketEventArgs> ev = null;
                ev = new EventHandler<SocketEventArgs>((a, b) =>
                {
                    //如果客户端收到返回即可开始传输，持续半个小时
                    _socket.OnReceived -= ev;
                    // ToList takes a snapshot so entries can be removed from _verifyResults while
                    // iterating.
                    foreach (KeyValuePair<string, TaskSocketHeader> keyValue in _verifyResults.ToList())
                    {
                        try
                        {
                            // A reply matches when it equals a pending entry's MessageID or
                            // contains the port string, e.g. any text containing 30001.
                            if (keyValue.Value.MessageID == b.Data || b.Data.Contains(FileServerPort))
                            {
                                AirLogger.Info("收到客户端返回的授权消息：{0}", b.Data);
                                // Opens a socket on the transfer port with a backlog of 30000,
                                // raises OnFileReceived with the prepared response header, sends
                                // the final message and drops the entry; break stops after the
                                // first match.
                                Socket st = AirSocketHelper.CreateSocket(_intFileTransferPort);
                                st.ReceiveTimeout = AirServerConfig.TimeOut;
                                st.Listen(30000);// 设置最大连接请求数
                                AirFileServer.OnFileReceived(this, fileArgs);
                                SendFinalMessage(st, fileArgs, keyValue.Value);
                                _verifyResults.Remove(keyValue.Key);
                                break;
                            }
                            else
                            {
                                // Unmatched entries older than 60 seconds are discarded, so they
                                // can no longer match later acknowledgements.
                                if (DateTime.Now.SecondsDiff(keyValue.Value.Time) > 60)
                                {
                                    _verifyResults.Remove(keyValue.Key);
                                }
                            }
                        }
                        catch (KeyNotFoundException knfe)
                        {
                        }
                        catch (Exception ex2)
                        {
                        }
                    }
                    AirLogger.Info("开始等待客户端连线接收文件，如果半小时后无连线当做连接错误处理");
                });
                _socket.OnReceived += ev;
            }
            else
            {
                // When parsing fails, only the text after the last {"id" marker is kept and the
                // marker is put back. For example, {"id":1,"a"{"id":2} becomes {"id":2}, which
                // drops the earlier incomplete object.
                string[] datas = _strData.Split(new string[] { "{\"id\"" }, StringSplitOptions.RemoveEmptyEntries);
                _strData = String.Format("{{\"id\"{0}", datas[datas.Length - 1]);
                if (Validations.TryParseJSON(_strData))
                {
                    JsonObject token = new JsonObject(_strData);
                    _strData = string.Empty;
                    // A recovered object is treated as an ANALYZING_TRANSFER_FILE request, and the
                    // socket that delivered it is passed along.
                    AirFileArgs args = new AirFileArgs()
                    {
                        Header = new TaskSocketHeader()
                        {
                            MessageType = AirMsgType.NULL,
                            MessageID = AirMsgType.ANALYZING_TRANSFER_FILE.ToString() + ":" + token.get<int>(AirKey.ID),
                            MessageResult = AirMsgResult.SUCCESS,
                            MessageReferenceID = token.get<int>(AirKey.ID),
                            MessageSource = AirServerConfig.DeviceID,
                            MessageTarget = _user.DeviceID,
                            MessageTag = token.get(AirKey.MessageTag),
                            MessageContent = token.get(AirKey.MessageContent),
                            MessageData = new JsonObject()
                            {
                                { AirKey.Result, AirKey.Success}
                            }
                        },
                        Socket = ex.Socket,
                        View = null
                    };
                    HandleAnalyzingTransferFile(args);
                }
                else
                {

                    // Still incomplete: the trimmed buffer is kept, and the next fragment is
                    // appended to it.
                    return;
                }
            }
        }

        /// <summary>
        /// Forwards the device's FILE_TRANSFER_PORT_FORWARD to the local port only when no forward
        /// exists yet, then starts the listening thread once; errors are logged, not thrown.
        /// </summary>
        public void Start()
        {
            try
            {
                bool blnIsForwarded = AirSocketHelper.IsForwarded(_user.DeviceID, _intFileTransferPort, this.GetType().Name);
                if (blnIsForwarded == false)
                {
                    AirADB.Instances().ForwardAdb(_user.DeviceID, AirPort.FILE_TRANSFER_PORT_FORWARD, _intFileTransferPort);
                }
                if (_thListen == null)
                {
                    _thListen = new Thread(ListeningLoop);
                    _thListen.IsBackground = true;
                    _thListen.Priority = ThreadPriority.Normal;
                    _thListen.Start();
                }
            }
            catch (Exception ex)
            {
                AirLogger.Log(AirModelKey.ERROR, AirLogLevel.Error, ex);
            }
        }

        /// <summary>
        /// Removes the port forward and then stops the listener, so the blocked AcceptSocket in
        /// ListeningLoop ends with an exception. The thread is aborted next, and both fields are
        /// nulled so Start can run again.
        /// </summary>
        public void Stop()
        {
            try
            {
                AirporterHelper.RemovePortForward(_user.DeviceID, _intFileTransferPort);
                if (_listener != null)
                {
                    _listener.Stop();
                    _listener = null;
                }
                if (_thListen != null)
                {
                    _thListen.Abort();
                    _thListen = null;
                }
            }
            catch (Exception ex)
            {
                AirLogger.Log(AirModelKey.ERROR, AirLogLevel.Error, ex);
            }
        }

        /// <summary>
        /// 监听端口
        /// </summary>
        public void ListeningLoop()
        {
            try
            {
                AirLogger.Info("文件监听服务器已启动：正在监听本地端口IP:{0}", _intFileTransferPort);
                //绑定Ip地址和端口
                _listener = new TcpListener(IPAddress.Parse(AirSocketHelper.LocalHostAddress), _intFileTransferPort);
                //开始监听
                _listener.Start(10000);
                //输出监听结果
                AirLogger.Info("文件监听服务器已启动：正在监听本地端口IP:{0}", _intFileTransferPort);
                // Each accepted connection gets its own background thread, so one transfer does
                // not block further accepts.
                while (true)
                {
                    Socket _local = _listener.AcceptSocket();
                    new Thread(() =>
                    {
                        try
                        {
                            ThreadSocketLoop(_local);
                        }
                        catch (Exception ex2)
                        {
                            AirLogger.Log(AirModelKey.ERROR, AirLogLevel.Error, ex2);
                        }
                    }) { IsBackground = true }.Start();
                }
            }
            catch (ObjectDisposedException ode)
            {
                // ObjectDisposedException ends the loop without logging.
                return;
            }
            catch (Exception ex)
            {
                // Any other failure is logged, and this thread then runs ThreadSocketLoop on a
                // socket from CreateSocket for the same port instead of accepting more
                // connections.
                AirLogger.Log(AirModelKey.ERROR, AirLogLevel.Error, ex);
                Socket st = AirSocketHelper.CreateSocket(_intFileTransferPort);
                ThreadSocketLoop(st);
            }
        }

        /// <summary>
        /// 接收数据线程
        /// </summary>
        /// <param name="obj">接收到的客户端套接字</param>
        private void ThreadSocketLoop(object obj)
        {
            Socket _local = obj as Socket;
            // A socket that is no longer connected is ignored.
            if (_local.Connected == false)
            {
                return;
            }
            //套接字是否可读
            bool readState = _local.Poll(AirServerConfig.TimeOut, SelectMode.SelectRead);
            //套接字是否可写
            bool writeState = _local.Poll(AirServerConfig.TimeOut, SelectMode.SelectWrite);
            //是否连接正常
            bool connectState = _local.Poll(AirServerConfig.TimeOut, SelectMode.SelectError);

            //创建缓冲区
            byte[] rcvBuf = new byte[AirServerConfig.MaxReceiveBufferSize];
            //定义变量 存储数据
            MemoryStream receiveStream = new MemoryStream();
            AirLogger.Info("文件监听服务器的端口为{0}的线程已启动", _intFileTransferPort);
            //利用客户端套接字，去获取远端的数据
            int rcvLen;
            // Poll counts microseconds and waits up to ten times TimeOut for the socket to be
            // writable. The Peek receive sees incoming bytes without consuming them, so
            // ReceiveHeader can still read the header from the socket. The loop ends when Poll
            // fails or Receive returns 0 because the peer closed.
            while ((rcvLen = _local.Poll(AirServerConfig.TimeOut * 10, SelectMode.SelectWrite) ? _local.Receive(rcvBuf, SocketFlags.Peek) : 0) > 0)
            {
                // Cleared on each pass, so the stream holds only the latest peeked bytes.
                receiveStream.SetLength(0);
                //存储数据
                receiveStream.Write(rcvBuf, 0, rcvLen);
                // A null header leads to another peek. A header hands the socket, still open, to
                // OnFileReceived handlers and stops this thread's reading.
                TaskSocketHeader mHeader = AirSocketProtocol.ReceiveHeader(_local, AirServerConfig.MaxReceiveBufferSize);
                if (mHeader != null)
                {
                    mHeader.Socket = _local;
                    AirLogger.Info("开始分析客户端{0}指令", mHeader.MessageID);
                    /* 找到对应的Service中的MessageProvider的Handle方法对即将到来的消息进行分析 */
                    AirLogger.Info("收到客户端{0}发起的命令{1}", _local.RemoteEndPoint.ToString(), mHeader.MessageID);
                    AirFileArgs ex = new AirFileArgs();
                    ex.Header = mHeader;
                    ex.Socket = _local;
                    OnFileReceived(this, ex);
                    break;
                }
            }
            // readState, writeState and connectState come from the polls made before the loop and
            // are only logged.
            AirLogger.Info("文件监听服务器的端口为{0}的线程已结束,连接状态：readState:{1}, writeState:{2}, connectState:{3}", _intFileTransferPort, readState, writeState, connectState);
        }

        /// <summary>
        /// 发送验证结果
        /// </summary>
        /// <param name="strDeviceID">Device ID.</param>
        /// <param name="blnIsPassedVerify">If set to <c>true</c> blnIsPassedVerify.</param>
        public void ThreadSendVerifyResult(string strDeviceID, bool blnIsPassedVerify)
        {
            // Waits one second before the lookup; an entry for strDeviceID must be in
            // _verifyResults by then, since the indexer throws KeyNotFoundException otherwise. The
            // reply goes to the device named by the header's MessageTarget, and a missing device
            // is only logged.
            Thread.Sleep(1000);
            AirLogger.Info("正在验证文件传输认证：{0}", strDeviceID);
            TaskSocketHeader header = _verifyResults[strDeviceID];
            AirDevice device = AirDeviceHelper.GetAirDevice(header.MessageTarget);
            if (device != null)
            {
                JsonObject verifyResponse = AirFileServer.GetVerifyResp(blnIsPassedVerify, header);
                device.SendSocketCommand(verifyResponse);
            }
            else
            {
                AirLogger.Log("文件传输错误:设备为空", AirLogLevel.Info);
            }
        }

        /// <summary>
        /// ParameterizedThreadStart adapter used by OnSocketReceived; the argument is cast to a
        /// string, and the result sent is always true.
        /// </summary>
        private void ThreadSendVerifyResult(object a)
        {
            string strDeviceID = a as String;
            ThreadSendVerifyResult(strDeviceID, true);
        }

        /// <summary>
        /// Runs the send on a new thread, so the caller does not wait through the one-second delay.
        /// </summary>
        public void SetVerifyResult(string strDeviceID, bool blnIsPassedVerify)
        {
            new Thread(() => ThreadSendVerifyResult(strDeviceID, blnIsPassedVerify)).Start();
        }

        /// <summary>
        /// Builds a VERIFY_FILE reply that swaps the header's source and target so it goes back to
        /// the sender. The flag maps to SUCCESS or FAILURE, and the provider, receiver, category
        /// and route fields are fixed.
        /// </summary>
        public static JsonObject GetVerifyResp(bool blnIsPassedVerify, TaskSocketHeader header)
        {
            JsonObject verifyResponse = new JsonObject();
            verifyResponse.set(AirKey.PackageID, header.PackageID);
            verifyResponse.set(AirKey.MessageID, header.MessageID);
            verifyResponse.set(AirKey.MessageType, AirMsgType.VERIFY_FILE);
            verifyResponse.set(AirKey.MessageSource, header.MessageTarget);
            verifyResponse.set(AirKey.MessageTarget, header.MessageSource);
            verifyResponse.set(AirKey.MessageReferenceID, header.MessageReferenceID);
            verifyResponse.set(AirKey.MessageResult, blnIsPassedVerify ? AirTransferVerifyState.SUCCESS : AirTransferVerifyState.FAILURE);
            verifyResponse.set(AirKey.MessageDate, AirServerHelper.GetNowTime().ToString());
            verifyResponse.set(AirKey.MessageContent, 0);
            verifyResponse.set(AirKey.MessageData, 0);
            verifyResponse.set(AirKey.MessageTag, header.MessageTag);
            verifyResponse.set(AirKey.MessageProvider, AirKey.APPLICATION);
            verifyResponse.set(AirKey.MessageReceiver, AirKey.WINFORM);
            verifyResponse.set(AirKey.MessageCategory, AirKey.COMMAND);
            verifyResponse.set(AirKey.MessageRoute, AirKey.RECEIVER);
            verifyResponse.set(AirKey.MessageRouteName, header.MessageRouteName);
            return verifyResponse;
        }

        /// <summary>
        /// Same reply, but MessageResult is the given state and MessageContent comes from
        /// GetMessageContent(state); the provider, receiver, category and route keys are left out.
        /// </summary>
        public static JsonObject GetVerifyResp(AirTransferVerifyState state, TaskSocketHeader header)
        {
            JsonObject verifyResponse = new JsonObject();
            verifyResponse.set(AirKey.PackageID, header.PackageID);
            verifyResponse.set(AirKey.MessageID, header.MessageID);
            verifyResponse.set(AirKey.MessageType, AirMsgType.VERIFY_FILE);
            verifyResponse.set(AirKey.MessageSource, header.MessageTarget);
            verifyResponse.set(AirKey.MessageTarget, header.MessageSource);
            verifyResponse.set(AirKey.MessageReferenceID, header.MessageReferenceID);
            verifyResponse.set(AirKey.MessageResult, state);
            verifyResponse.set(AirKey.MessageDate, AirServerHelper.GetNowTime().ToString());
            verifyResponse.set(AirKey.MessageContent, AirAppHelper.GetMessageContent(state));
            verifyResponse.set(AirKey.MessageData, 0);
            verifyResponse.set(AirKey.MessageTag, header.MessageTag);
            verifyResponse.set(AirKey.MessageRouteName, header.MessageRouteName);
            return verifyResponse;
        }

        /// <summary>
        /// Sends through the device when one is given; with a null device the response is only
        /// printed.
        /// </summary>
        private void SendFileTransferVerifyResult(bool blnIsPassedVerify, TaskSocketHeader header, AirDevice device)
        {
            JsonObject verifyResponse = GetVerifyResp(blnIsPassedVerify, header);
            if (device == null)
            {
                verifyResponse.print();
            }
            else
            {
                device.SendSocketCommand(verifyResponse);
            }
        }

        /// <summary>
        /// Returns an empty string whatever the header.
        /// </summary>
        private string GetMessage(TaskSocketHeader header)
        {
            string script = string.Empty;
            return script;
        }
    }
}
