/*
 * Runs a screen-share live session over a WebSocket signalling channel. Start publishes the local
 * screen and Join views a room; both go through Viewer, which starts StartLivingThread to set up
 * the RTC peer, wait for the local SDP and send a publish or view request. Outgoing messages are
 * serialized to JSON, put on a locked queue by SendMessage, and sent by one background thread that
 * opens the socket when needed and, when a key is set, DES-encrypts each message as hex. If the
 * socket is still connecting, sending waits until the Opened handler calls SendMessage again and
 * starts a one-minute timer that keeps sending calc messages. Replies carry the answer SDP, room
 * details, ICE candidates or an error code, and Stop tears all of this down.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using WebSocket4Net;

namespace quameVik.Android
{
    public class LivingClient : RTCClient
    {
        /// <summary>
        /// Ensures only the first MsgLocalICE after a MsgPublishRes sends a calc message; the
        /// publish response resets it to false.
        /// </summary>
        private bool mHasCalc;
        /// <summary>
        /// Reference point for the Time field of the quit message; set at construction and reset
        /// every time OpenWebSocket builds a new socket.
        /// </summary>
        private DateTime _StartTime;
        private string mShareUrl;
        private string mTokenId;
        private string mLivingID;
        private string mRoomID;
        private string mRoomPwd;
        private long mMaxLiveTime;
        private long mMaxViewer;
        private DateTime mStartLiveTime;
        /// <summary>
        /// Server time from the publish response, converted by ConvertToPCTime; stays
        /// DateTime.MinValue until a successful MsgPublishRes.
        /// </summary>
        private DateTime mSigSystemTime;
        /// <summary>
        /// When non-empty, SendMessageThread DES-encrypts every outgoing message with these UTF-8
        /// bytes as both key and IV; an empty key sends plain JSON.
        /// </summary>
        private string mKey;
        private string mWssUrl;
        private string mSubProtocol;
        private string mUserAgent;
        private string mOrigin;
        private List<KeyValuePair<string, string>> mListCookies;
        private List<KeyValuePair<string, string>> mListCustomHeaderItems;
        private WebSocket4Net.WebSocket mWebSocket;
        /// <summary>
        /// Guards _Messages, which SendMessage callers, the sender thread and Stop all reach
        /// through SyncMessage.
        /// </summary>
        private object _LockMessages;
        private Queue<string> _Messages;
        private List<string> mListClientId;
        /// <summary>
        /// Sender thread that drains _Messages; SendMessage restarts it whenever it is not alive,
        /// so at most one drain loop runs per call.
        /// </summary>
        private Thread _ThreadSaveMessage;
        /// <summary>
        /// Thread running StartLivingThread; Viewer refuses to start another while this one is
        /// alive.
        /// </summary>
        private Thread _ThreadConnect;
        /// <summary>
        /// Created in the constructor with a 60000 ms interval, started only by the Opened handler,
        /// stopped by Stop.
        /// </summary>
        private System.Timers.Timer mCalcTimeoutTimer;

        /// <summary>
        /// Treats the value as milliseconds since 1970-01-01: integer division drops the remainder,
        /// so 1500 gives 00:00:01 and 999 gives the epoch itself.
        /// </summary>
        public static DateTime ConvertToPCTime(long totalSeconds)
        {
            DateTime dateTime = new DateTime(1970, 1, 1);
            dateTime = dateTime.AddSeconds(totalSeconds / 1000);
            return dateTime;
        }

        public string ShareUrl
        {
            get { return mShareUrl; }
            set { mShareUrl = value; }
        }

        public string TokenId
        {
            get { return mTokenId; }
            set { mTokenId = value; }
        }

        public string LivingID
        {
            get { return mLivingID; }
            private set { mLivingID = value; }
        }

        public string RoomID
        {
            get { return mRoomID; }
            private set { mRoomID = value; }
        }

        public string RoomPwd
        {
            get { return mRoomPwd; }
            private set { mRoomPwd = value; }
        }

        public long MaxLiveTime
        {
            get { return mMaxLiveTime; }
            private set { mMaxLiveTime = value; }
        }

        public long MaxViewer
        {
            get { return mMaxViewer; }
            private set { mMaxViewer = value; }
        }

        public DateTime StartLiveTime
        {
            get { return mStartLiveTime; }
            private set { mStartLiveTime = value; }
        }

        public DateTime SigSystemTime
        {
            get { return mSigSystemTime; }
            private set { mSigSystemTime = value; }
        }

        public string Key
        {
            get { return mKey; }
            set { mKey = value; }
        }

        public string WssUrl
        {
            get { return mWssUrl; }
            set { mWssUrl = value; }
        }

        public string SubProtocol
        {
            get { return mSubProtocol; }
            set { mSubProtocol = value; }
        }

        public string UserAgent
        {
            get { return mUserAgent; }
            set { mUserAgent = value; }
        }

        public string Origin
        {
            get { return mOrigin; }
            set { mOrigin = value; }
        }

        public List<KeyValuePair<string, string>> ListCookies
        {
            get { return mListCookies; }
            set { mListCookies = value; }
        }

        public List<KeyValuePair<string, string>> ListCustomHeaderItems
        {
            get { return mListCustomHeaderItems; }
            set { mListCustomHeaderItems = value; }
        }

        /// <summary>
        /// Read-only view of the current socket; null until OpenWebSocket first runs, and replaced
        /// on each reopen.
        /// </summary>
        public WebSocket4Net.WebSocket WebSocket
        {
            get { return mWebSocket; }
        }

        /// <summary>
        /// Raised from the MessageReceived handler for both successful and failed publish responses
        /// and for failed view responses, so handlers must check ErrMsg and Step.
        /// </summary>
        public event EventHandler<LivingEventArgs> LivingErrorCallback;

        /// <summary>
        /// Only initializes state; no socket, thread or timer is started until Start, Join or
        /// SendMessage is called.
        /// </summary>
        public LivingClient(string livingID)
        {
            _StartTime = DateTime.Now;
            mShareUrl = "";

            mTokenId = "ImAndroid";
            mLivingID = string.Empty;
            mRoomID = string.Empty;
            mRoomPwd = string.Empty;
            mStartLiveTime = DateTime.MinValue;
            mSigSystemTime = DateTime.MinValue;
            mKey = string.Empty;
            mWssUrl = string.Empty;
            mSubProtocol = string.Empty;
            mUserAgent = string.Empty;
            mOrigin = string.Empty;
            mListCookies = new List<KeyValuePair<string, string>>();
            mListCustomHeaderItems = new List<KeyValuePair<string, string>>();
            _LockMessages = new object();
            _Messages = new Queue<string>();
            mListClientId = new List<string>();

            // Overrides the empty value set above, so the given ID becomes the fallback that Start
            // uses when called without one.
            mLivingID = livingID;
            mCalcTimeoutTimer = new System.Timers.Timer();
            // One minute; System.Timers.Timer repeats by default, so a calc message is queued
            // every minute while the timer runs.
            mCalcTimeoutTimer.Interval = 1 * 60000;
            mCalcTimeoutTimer.Elapsed += CalcTimeoutTimer_Elapsed;
        }

        private void CalcTimeoutTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            SendMessageCalc();
        }

        private void SendMessageJoin(string answerSdp)
        {
            Dictionary<object, object> obj = new Dictionary<object, object>();
            obj.Add("MsgType", "MsgView");
            obj.Add("TokenId", TokenId);
            obj.Add("RoomId", RoomID);
            obj.Add("RoomPwd", RoomPwd);
            obj.Add("viewerSDP", answerSdp);

            SendMessage(obj);
        }


        /// <summary>
        /// Carries the current TokenId, unlike publish and view, which always send the literal
        /// default token.
        /// </summary>
        private void SendMessageCalc()
        {
            Dictionary<object, object> obj = new Dictionary<object, object>();
            obj.Add("MsgType", "MsgCalc");
            obj.Add("TokenId", TokenId);
            SendMessage(obj);
        }

        private void SendMessageQuit()
        {
            Dictionary<object, object> obj = new Dictionary<object, object>();
            obj.Add("MsgType", "MsgQuit");
            obj.Add("TokenId", TokenId);
            // Whole seconds since _StartTime, e.g. a socket opened 90.7 s ago gives 90.
            obj.Add("Time", (int)(DateTime.Now - _StartTime).TotalSeconds);
            SendMessage(obj);
        }

        private void SendMessagePublish()
        {
            Dictionary<object, object> obj = new Dictionary<object, object>();
            obj.Add("MsgType", "MsgPublish");
            // Uses the fixed token, not the TokenId property, so setting TokenId does not change
            // publish requests.
            obj.Add("TokenId", "ImAndroid");
            obj.Add("MediaType", "EN_CAPTURE_TYPE_SCREEN");
            // mLocalSdp is filled by the RTC base class; StartLivingThread waits for LocalSdp
            // before calling this.
            obj.Add("viewerSDP", mLocalSdp);
            SendMessage(obj);
        }

        private void SendMessageView()
        {
            Dictionary<object, object> obj = new Dictionary<object, object>();
            obj.Add("MsgType", "MsgView");
            obj.Add("TokenId", "ImAndroid");
            obj.Add("RoomId", mRoomID);
            obj.Add("RoomPwd", mRoomPwd);
            obj.Add("viewerSDP", mLocalSdp);
            SendMessage(obj);
        }

        /// <summary>
        /// Combined queue access under one lock: a non-null msg is enqueued and null is returned; a
        /// null msg dequeues the oldest entry or returns null when empty. With clear set, the queue
        /// is emptied first, so Stop's call SyncMessage(null, true) just empties it.
        /// </summary>
        private string SyncMessage(string msg = null, bool clear = false)
        {
            string result = null;
            lock (_LockMessages)
            {
                if (clear)
                {
                    _Messages.Clear();
                }
                if (msg == null)
                {
                    if (_Messages.Count > 0)
                    {
                        result = _Messages.Dequeue();
                    }
                }
                else
                {
                    _Messages.Enqueue(msg);
                }
            }
            return result;
        }

        public void SendMessage(object objMsg)
        {
            // The second argument is passed through to MyJson as in every other serialization
            // here; the string overload below queues the result.
            string s = quameVik.CoreFoundation.MyJson.SerializeToJsonString(objMsg, true);
            SendMessage(s);
        }

        /// <summary>
        /// An empty call queues nothing but still makes sure the sender thread runs; the Opened
        /// handler relies on this to send messages queued while connecting.
        /// </summary>
        public void SendMessage(string msg = "")
        {
            if (!string.IsNullOrEmpty(msg))
            {
                SyncMessage(msg);
            }
            if (!quameVik.CoreFoundation.ThreadMgr.CheckThreadIsAlive(_ThreadSaveMessage))
            {
                _ThreadSaveMessage = quameVik.CoreFoundation.ThreadMgr.Start(SendMessageThread);
            }
        }

        private void SendMessageThread()
        {
            try
            {
                // Opens the socket on demand with the stored URL; OpenWebSocket returns once Open
                // is called, so the socket is usually still connecting here.
                if (!IsWebSocketOpen()) OpenWebSocket(mWssUrl);
                // While connecting, nothing is dequeued and the thread ends; the messages stay
                // queued until mWebSocket_Opened calls SendMessage and starts a new drain.
                if (!IsWebSocketOpening())
                {
                    while (true)
                    {
                        // Loops until the queue is empty, so messages queued during the loop go
                        // out in the same run.
                        string msg = SyncMessage();
                        if (msg == null)
                        {
                            break;
                        }
                        string msgForSend = msg;
                        Log("SendMessageThread Message " + msg, true);

                        // Encryption is per message: UTF-8 bytes, DES in ECB mode with PKCS7
                        // padding, then hex text, so the server receives hex instead of JSON.
                        if (!string.IsNullOrEmpty(mKey))
                        {
                            byte[] inputByteArray = Encoding.UTF8.GetBytes(msgForSend);
                            byte[] inputByteArrayDes = Encoding.UTF8.GetBytes(mKey);
                            byte[] encryptedBytes = quameVik.CoreFoundation.Common.EncryptDES(inputByteArray, inputByteArrayDes, inputByteArrayDes, CipherMode.ECB, PaddingMode.PKCS7);
                            msgForSend = quameVik.CoreFoundation.Common.ToHexString(encryptedBytes);
                            Log("SendMessageThread MessageEncryptd " + msgForSend, true);
                        }
                        mWebSocket.Send(msgForSend);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, such as Send on a socket that closed meanwhile, ends this run;
                // remaining messages stay queued for the next SendMessage call.
                LogException(ex, "SendMessageThread");
            }
        }

        public bool IsWebSocketOpen()
        {
            return mWebSocket != null && mWebSocket.State == WebSocketState.Open;
        }

        public bool IsWebSocketOpening()
        {
            return mWebSocket != null && mWebSocket.State == WebSocketState.Connecting;
        }

        /// <summary>
        /// Close is called only for Open or Connecting sockets. releaseEvent detaches all five
        /// handlers so a replaced socket can no longer call into this instance; Stop closes without
        /// detaching.
        /// </summary>
        public void CloseWebSocket(bool releaseEvent = false)
        {
            Log("CloseWebSocket");

            try
            {
                if (mWebSocket != null)
                {
                    if (mWebSocket.State == WebSocketState.Open || mWebSocket.State == WebSocketState.Connecting)
                    {
                        mWebSocket.Close();
                    }

                    if (releaseEvent)
                    {
                        mWebSocket.Opened -= mWebSocket_Opened;
                        mWebSocket.Closed -= mWebSocket_Closed;
                        mWebSocket.DataReceived -= mWebSocket_DataReceived;
                        mWebSocket.MessageReceived -= mWebSocket_MessageReceived;
                        mWebSocket.Error -= mWebSocket_Error;
                    }
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "CloseWebSocket");
            }
        }

        /// <summary>
        /// Returns true without reconnecting when the socket is already open on the same URL and
        /// forceReopen is false. An open socket on another URL, or with forceReopen, is closed with
        /// its handlers detached; every state other than Open goes on to build a new socket.
        /// </summary>
        public bool OpenWebSocket(string wssUrl, bool forceReopen = false)
        {
            bool result = false;
            Log("OpenWebSocket url:" + wssUrl + " forceReopen:" + forceReopen, true);
            try
            {
                if (IsWebSocketOpen())
                {
                    if (mWssUrl != wssUrl || forceReopen)
                    {
                        CloseWebSocket(true);
                    }
                    else
                    {
                        result = true;
                    }
                }
                if (!result)
                {
                    mWssUrl = wssUrl;
                    MyLog.LogFile(wssUrl, "Living", true, -1);
                    // Subprotocol, cookies, headers, user agent and origin are read from the
                    // fields at this moment, so they must be set before opening; TLS 1.1, 1.2 and
                    // the platform default are allowed.
                    mWebSocket = new WebSocket4Net.WebSocket(mWssUrl, mSubProtocol, mListCookies, mListCustomHeaderItems, mUserAgent, mOrigin, WebSocketVersion.Rfc6455, null, System.Security.Authentication.SslProtocols.Tls11 | System.Security.Authentication.SslProtocols.Tls12 | System.Security.Authentication.SslProtocols.Default, 0);
                    mWebSocket.Opened += mWebSocket_Opened;
                    mWebSocket.Closed += mWebSocket_Closed;
                    mWebSocket.DataReceived += mWebSocket_DataReceived;
                    mWebSocket.MessageReceived += mWebSocket_MessageReceived;
                    mWebSocket.Error += mWebSocket_Error;
                    _StartTime = DateTime.Now;

                    // Open starts the handshake and returns; result only means the attempt began,
                    // and mWebSocket_Opened fires once it is connected.
                    mWebSocket.Open();
                    result = true;
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "OpenWebSocket");
            }

            Log("OpenWebSocket url:" + wssUrl + " forceReopen:" + forceReopen + " result:" + result, result);

            return result;
        }

        void mWebSocket_MessageReceived(object sender, MessageReceivedEventArgs e)
        {
            try
            {
                // A message without MsgType, or a reply without one of the keys read below, throws
                // inside the try and is only logged.
                Dictionary<object, object> dicMsg = quameVik.CoreFoundation.MyJson.ConvertFromJsonStringAsDictionary(e.Message);
                Log("mWebSocket_MessageReceived " + e.Message, true);
                long errorCode = 0;
                string sMsgType = (string)dicMsg["MsgType"];
                switch (sMsgType)
                {
                    case "MsgPublishRes":
                        // A new publish response rearms the one-time calc sent on the next
                        // MsgLocalICE.
                        mHasCalc = false;
                        errorCode = quameVik.CoreFoundation.Common.GetLong(dicMsg["ErrorCode"].ToString());
                        if (errorCode == 0)
                        {
                            SetAnswerSdp((string)dicMsg["AnswerSDP"]);
                            mRoomID = (string)dicMsg["RoomId"];
                            mRoomPwd = (string)dicMsg["RoomPwd"];
                            mMaxLiveTime = quameVik.CoreFoundation.Common.GetLong(dicMsg["MaxTime"].ToString());
                            mMaxViewer = quameVik.CoreFoundation.Common.GetLong(dicMsg["MaxView"].ToString());
                            // Builds the viewer link from the host with any trailing slash
                            // removed, e.g. host "h/", room "12", password "ab" gives
                            // "h/view/?id=12&key=ab".
                            mShareUrl = string.Format("{0}/view/?id={1}&key={2}", MyLiving.LivingUrlHost.TrimEnd('/'), mRoomID, mRoomPwd);
                            // The callback fires before StartLiveTime and SigSystemTime are set
                            // below, so handlers reading them here still see the previous values.
                            this.OnLivingErrorCallback(this, new LivingEventArgs() { Step = LivingStep.PresenterResponse });
                            mStartLiveTime = ConvertToPCTime(quameVik.CoreFoundation.Common.GetLong(dicMsg["StartTime"].ToString()));
                            mSigSystemTime = ConvertToPCTime(quameVik.CoreFoundation.Common.GetLong(dicMsg["SigSystemTime"].ToString()));
                        }
                        else
                        {
                            // Default text for any code not listed below; the callback appends the
                            // raw reply after it.
                            string errStr = "未知错误";
                            switch (errorCode)
                            {
                                case (int)EN_CLIENT_ERROR_CODE.SYS_ERROR:
                                    errStr = "系统异常";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_FULL:
                                    errStr = "房间人员已满";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.NO_PUBLISH:
                                    errStr = "主播未直播";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_FORBIDDEN:
                                    errStr = "直播间已关闭";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_SECRET:
                                    errStr = "房间密码错误";
                                    break;
                            }
                            Log("MsgLiveRes " + e.Message, false);
                            LivingClient This = this;
                            this.OnLivingErrorCallback(This, new LivingEventArgs() { ErrMsg = errStr + ": " + e.Message, Step = LivingStep.PresenterResponse });
                        }
                        break;
                    // A successful view reply only applies the answer SDP and room ID; unlike the
                    // publish reply it does not raise the callback.
                    case "MsgView":
                        errorCode = quameVik.CoreFoundation.Common.GetLong(dicMsg["ErrorCode"].ToString());
                        if (errorCode == 0)
                        {
                            SetAnswerSdp((string)dicMsg["AnswerSDP"]);
                            mRoomID = (string)dicMsg["RoomId"];
                        }
                        else
                        {
                            string errStr = "未知错误";
                            switch (errorCode)
                            {
                                case (int)EN_CLIENT_ERROR_CODE.SYS_ERROR:
                                    errStr = "系统异常";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_FULL:
                                    errStr = "房间人员已满";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.NO_PUBLISH:
                                    errStr = "主播未直播";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_FORBIDDEN:
                                    errStr = "直播间已关闭";
                                    break;
                                case (int)EN_CLIENT_ERROR_CODE.ROOM_SECRET:
                                    errStr = "房间密码错误";
                                    break;
                            }
                            Log("MsgLiveRes " + e.Message, false);
                            LivingClient This = this;
                            this.OnLivingErrorCallback(This, new LivingEventArgs() { ErrMsg = errStr + ": " + e.Message, Step = LivingStep.ViewerResponse });
                        }
                        break;
                    case "MsgLocalICE":
                        // The IceList value is turned back into JSON text before it goes to the
                        // RTC base class.
                        SetRemoteIce(quameVik.CoreFoundation.MyJson.SerializeToJsonString(dicMsg["IceList"], true));
                        // Only the first ICE message after a publish response triggers a calc
                        // here; after that the minute timer keeps sending them.
                        if (!mHasCalc)
                        {
                            mHasCalc = true;
                            SendMessageCalc();
                        }
                        break;
                }

            }
            catch (Exception ex)
            {
                LogException(ex, "mWebSocket_MessageReceived");
            }
        }

        void mWebSocket_DataReceived(object sender, WebSocket4Net.DataReceivedEventArgs e)
        {
            Log("读取到二进制数据" + e.ToString(), true);

        }

        void mWebSocket_Error(object sender, SuperSocket.ClientEngine.ErrorEventArgs e)
        {
            Log("有错误信息产生:" + e.Exception.ToString(), false);

        }

        void mWebSocket_Closed(object sender, EventArgs e)
        {
            Log("连接已经关闭", true);

        }

        void mWebSocket_Opened(object sender, EventArgs e)
        {
            Log("连接已经打开", true);

            // Starts the sender thread to send messages queued while the socket was still
            // connecting.
            SendMessage();
            // Calc messages begin only after a connection opens; Start on an already running timer
            // has no further effect.
            mCalcTimeoutTimer.Start();
        }

        /// <summary>
        /// 32-character hex GUID, remembered in mListClientId until Stop clears the list.
        /// </summary>
        string CreateClientId()
        {
            Guid guid = Guid.NewGuid();
            string uuid = guid.ToString("N");
            mListClientId.Add(uuid);
            return uuid;
        }

        /// <summary>
        /// Teardown order: timer first so no calc is queued, then the queue is cleared, the socket
        /// closed, RTC stopped and both threads aborted. The Stop step is reported when IsConnected
        /// is true or callbackWhenStop is set.
        /// </summary>
        public void Stop(bool callbackWhenStop = true)
        {
            try
            {
                Log("Stop", true);
                mListCookies.Clear();
                mListCustomHeaderItems.Clear();
                mListClientId.Clear();
                if (mCalcTimeoutTimer.Enabled)
                    mCalcTimeoutTimer.Stop();
                // Empties the queue; with a null message nothing is dequeued.
                SyncMessage(null, true);
                CloseWebSocket();
                StopRTC();
                quameVik.CoreFoundation.ThreadMgr.Abort(_ThreadSaveMessage);
                _ThreadSaveMessage = null;
                quameVik.CoreFoundation.ThreadMgr.Abort(_ThreadConnect);
                _ThreadConnect = null;

                if (IsConnected || callbackWhenStop)
                {
                    Event.Step = RTCStep.Stop;
                    OnSignalCallback(this, Event);
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "Stop");
            }
        }

        public void Start(string livingID = "", bool forceRestart = false)
        {
            // Falls back first to the current LivingID, then to MyLiving.DefaultLivingID.
            if (string.IsNullOrEmpty(livingID))
            {
                if (!string.IsNullOrEmpty(mLivingID))
                {
                    livingID = mLivingID;
                }
                else
                {
                    livingID = MyLiving.DefaultLivingID;
                }
            }

            Viewer(RTCMode.ScreenShare, livingID, forceRestart, "");
        }

        public void Join(string roomID, bool forceRestart = false)
        {
            // Uses the first 10 hex characters of a new GUID as the ID, so it almost always
            // differs from mLivingID and Viewer calls Stop before joining.
            Viewer(RTCMode.ScreenViewer, Guid.NewGuid().ToString("N").Substring(0, 10), forceRestart, roomID);
        }

        private void Viewer(RTCMode mode, string id, bool forceRestart, string roomId)
        {
            try
            {
                Log("Viewer forceRestart:" + forceRestart + " id:" + id + " roomId:" + roomId, true);
                // && binds tighter than ||: Stop runs when a non-empty id differs from the current
                // LivingID, or whenever forceRestart is set, even for an empty id.
                if (!string.IsNullOrEmpty(id) && mLivingID != id || forceRestart)
                {
                    Stop();
                }

                if (string.IsNullOrEmpty(id))
                {
                    LogException("Viewer param error", "Viewer");
                    return;
                }

                // A connect thread still running means setup is in progress; a second call is
                // dropped, not queued.
                if (quameVik.CoreFoundation.ThreadMgr.CheckThreadIsAlive(_ThreadConnect))
                {
                    Log("Viewer Thread already started, need wait...", true);
                    return;
                }

                // IsStarted is set to true by StartLivingThread, so a later Start with the same ID
                // and no forceRestart does nothing.
                if (IsStarted)
                {
                    Log("Viewer _IsStarted ", true);
                    return;
                }

                // Mode, ID and room ID travel as an object array that StartLivingThread reads back
                // by position.
                _ThreadConnect = quameVik.CoreFoundation.ThreadMgr.StartWithPara(StartLivingThread, new object[] { mode, id, roomId }, "Viewer-ThreadStartLiving" + mode.ToString() + id + roomId, true);
            }
            catch (Exception ex)
            {
                LogException(ex, "Viewer");
            }
        }

        private void OnLivingErrorCallback(object sender, LivingEventArgs e)
        {
            // Copying the delegate first avoids a race if the last handler unsubscribes between
            // the null check and the call.
            EventHandler<LivingEventArgs> handler = LivingErrorCallback;
            if (handler != null)
            {
                handler(sender, e);
            }
        }

        private void StartLivingThread(object objArg)
        {
            try
            {
                object[] obj = objArg as object[];

                mMode = (RTCMode)obj[0];
                mLivingID = (string)obj[1];
                mRoomID = (string)obj[2];

                bool forceRestart = false;

                string peerName = mLivingID;
                // The client is registered in MyRTC under PeerName; a changed ID removes the old
                // entry and registers this instance under the new one.
                if (PeerName != peerName || forceRestart)
                {
                    MyRTC.RemoveClient(PeerName);
                    PeerName = peerName;
                    MyRTC.GetClient(PeerName, this);
                }

                mIsStarted = true;

                ResetRTC();
                IsOpenLocalLocalVideo = true;


                if (!StartRTC(mMode, true))
                {
                    return;
                }

                // Polls every 100 ms: sleeps happen for count 0 through 100, so after about 10.1 s
                // with no local SDP the GetLocalSdpTimeout error is reported and nothing is sent.
                int count = 0;
                while (string.IsNullOrEmpty(LocalSdp))
                {
                    if (count > 100)
                    {
                        OnHandleError(RTCStep.GetLocalSdp, RTCErrorType.GetLocalSdpTimeout);
                        return;
                    }
                    Thread.Sleep(100);
                    count++;
                }

                // ScreenShare sends the publish request and ScreenViewer the view request; any
                // other mode sends nothing.
                if (mMode == RTCMode.ScreenShare)
                {
                    SendMessagePublish();
                }
                else if (mMode == RTCMode.ScreenViewer)
                {
                    SendMessageView();
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "StartLivingThread");
            }

        }

    }
}
