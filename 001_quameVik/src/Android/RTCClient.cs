using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Threading;
using System.Web.Script.Serialization;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// One WebRTC peer over the native library that MyRTC loads: it creates the peer connection,
    /// hands on the remote SDP and ICE, keeps the local ones and the connection statistics the
    /// library reports, and raises them to the mirror window. MqttRTCClient (signalling over MQTT)
    /// and LivingClient (live broadcast) derive from it.
    /// </summary>
    public class RTCClient
    {
        #region Screens
        public static List<Rectangle> mListScreen = new List<Rectangle>();

        /// <summary>The screens of this PC from left to right.</summary>
        public static List<RTCScreen> GetScreensRTC()
        {
            List<RTCScreen> list = new List<RTCScreen>();
            Screen[] screens = Screen.AllScreens;
            for (int i = 0; i < screens.Length; i++)
                list.Add(new RTCScreen { ID = i, Name = screens[i].DeviceName, Bound = screens[i].Bounds, DisplayIndex = i, CollectionIndex = i, BitsPerPel = screens[i].BitsPerPixel, IsMain = screens[i].Primary });
            list.Sort(new RTCScreenSort());
            return list;
        }

        public static List<Rectangle> GetScreensBySort(bool blnRefresh)
        {
            lock (mListScreen)
            {
                if (blnRefresh || mListScreen.Count == 0)
                {
                    mListScreen.Clear();
                    mListScreen.AddRange(GetScreensRTC().Select(s => s.Bound));
                }
                return new List<Rectangle>(mListScreen);
            }
        }

        public static Rectangle GetScreenRectByIndex(int index)
        {
            List<Rectangle> screens = GetScreensBySort(false);
            return screens.Count == 0 ? Rectangle.Empty : screens[Math.Max(0, Math.Min(index, screens.Count - 1))];
        }

        /// <summary>The size within the height of the quality type, keeping the aspect of width x height.</summary>
        public static Size GetSuitSize(RTCQualityType qualityType, int width, int height)
        {
            int max;
            switch (qualityType)
            {
                case RTCQualityType.P720: max = 720; break;
                case RTCQualityType.P1080: max = 1080; break;
                case RTCQualityType.P2K: max = 1440; break;
                case RTCQualityType.P4K: max = 2160; break;
                case RTCQualityType.P8K: max = 4320; break;
                default: return new Size(width, height);
            }
            int shortSide = Math.Min(width, height);
            if (shortSide <= max || shortSide <= 0)
                return new Size(width, height);
            // Even sizes, as video encoders need them.
            return new Size(width * max / shortSide / 2 * 2, height * max / shortSide / 2 * 2);
        }

        public Rectangle GetCurrentScreen(bool blnRefresh)
        {
            GetScreensBySort(blnRefresh);
            return GetScreenRectByIndex(ScreenIndex);
        }
        #endregion

        #region State
        protected RTCMode mMode;
        protected bool mIsStarted;
        protected string mLocalSdp = string.Empty;
        protected string mLocalIce = string.Empty;
        protected List<string> mLocalIceList = new List<string>();
        protected string mAnswerSdp = string.Empty;
        protected RTCCodecName mCodecName = RTCCodecName.Default;
        protected MqttDeviceType mDeviceType;
        protected MqttFeatureType mFeatureType;
        protected RTCIcePolicy mIcePolicy = RTCIcePolicy.All;
        protected RTCQuality mQuality = RTCQuality.Default;
        protected int mFps = 30;
        protected int mScreenWidth;
        protected int mScreenHeight;
        private string mStreamingKey;
        private readonly Dictionary<RTCStep, ManualResetEvent> mSteps = new Dictionary<RTCStep, ManualResetEvent>();

        public RTCClient()
        {
            PeerName = string.Empty;
            Turn = new RTCTurn();
            Event = new RTCEventArgs();
            RtcPara = new RTCEventArgs();
            LocalCandidateDict = new Dictionary<string, RTCCandidate>();
            RemoteCandidateDict = new Dictionary<string, RTCCandidate>();
            AutoCreateStreamingKey = true;
            CaptureMode = RTCCaptureMode.LocalCapture;
            ShowMouse = true;
            QualityType = RTCQualityType.Default;
        }

        public RTCClient(string peerName) : this()
        {
            PeerName = peerName;
        }

        public string PeerName { get; set; }
        public RTCMode Mode { get { return mMode; } set { mMode = value; } }
        public bool IsStarted { get { return mIsStarted; } }
        public bool IsSource { get { return mMode == RTCMode.ScreenShare || mMode == RTCMode.Camera; } }
        public bool IsRemote { get; set; }
        public bool HasICEConnected { get; set; }
        public bool IsConnected { get { return HasICEConnected; } }
        public MqttDeviceType DeviceType { get { return mDeviceType; } set { mDeviceType = value; } }
        public MqttFeatureType FeatureType { get { return mFeatureType; } set { mFeatureType = value; } }
        public RTCIceState IceState { get; set; }
        public string DeviceKey { get; set; }
        public Size DeviceSize { get; set; }
        public int ScreenIndex { get; set; }
        public long ScreenID { get; set; }
        public int ScreenWidth { get { return mScreenWidth; } set { mScreenWidth = value; } }
        public int ScreenHeight { get { return mScreenHeight; } set { mScreenHeight = value; } }
        public int DynamicWidth { get; set; }
        public int DynamicHeight { get; set; }
        public double ScaleResolution { get; set; }
        public int Fps { get { return mFps; } set { mFps = value; } }
        public RTCQuality Quality { get { return mQuality; } set { mQuality = value; } }
        public RTCQualityType QualityType { get; set; }
        public bool ShowMouse { get; set; }
        public int Rotate { get; set; }
        public RTCCaptureMode CaptureMode { get; set; }
        public RTCTurn Turn { get; set; }
        public string LocalSdp { get { return mLocalSdp; } }
        public string CodecVideo { get; set; }
        public string CodecAudio { get; set; }
        public bool IsOpenLocalLocalVideo { get; set; }
        public bool IsOpenDataChannel { get; set; }
        /// <summary>The outgoing bandwidth the connection has, in kbit/s.</summary>
        public long DataBandwidth { get; set; }
        public DateTimeOffset ConnStartTime { get; set; }
        public bool AutoCreateStreamingKey { get; set; }

        /// <summary>The key that names this stream in the statistics; made once when AutoCreateStreamingKey is set.</summary>
        public string StreamingKey
        {
            get
            {
                if (string.IsNullOrEmpty(mStreamingKey) && AutoCreateStreamingKey)
                    mStreamingKey = Guid.NewGuid().ToString("N");
                return mStreamingKey;
            }
            set { mStreamingKey = value; }
        }

        /// <summary>The last state raised to the window.</summary>
        public RTCEventArgs Event { get; protected set; }
        /// <summary>The last frame-rate and encoder figures reported by the library.</summary>
        public RTCEventArgs RtcPara { get; protected set; }
        #endregion

        #region Statistics
        public RTCRtpVideo RtpVideo { get; set; }
        public RTCTransport Transport { get; set; }
        public RTCCandidatePair CandidatePair { get; set; }
        public long FirstRtpVideoTime { get; set; }
        public RTCRtpVideo FirstMinuteRtpVideo { get; set; }
        public RTCTransport FirstMinuteTransport { get; set; }
        public RTCCandidatePair FirstMinuteCandidatePair { get; set; }
        public string LocalCandidateType { get; set; }
        public string RemoteCandidateType { get; set; }
        public Dictionary<string, RTCCandidate> LocalCandidateDict { get; private set; }
        public Dictionary<string, RTCCandidate> RemoteCandidateDict { get; private set; }

        public RTCCandidate GetLocalCandidate()
        {
            return GetCandidate(LocalCandidateDict, CandidatePair != null ? CandidatePair.localCandidateId : null);
        }

        public RTCCandidate GetRemoteCandidate()
        {
            return GetCandidate(RemoteCandidateDict, CandidatePair != null ? CandidatePair.remoteCandidateId : null);
        }

        private static RTCCandidate GetCandidate(Dictionary<string, RTCCandidate> dict, string id)
        {
            RTCCandidate candidate;
            return id != null && dict.TryGetValue(id, out candidate) ? candidate : null;
        }
        #endregion

        #region Pause and resume
        public bool IsPause { get; private set; }
        public bool IsPauseVideo { get; private set; }
        public bool IsPauseAudio { get; private set; }
        public bool IsPauseMicrophone { get; private set; }

        private bool ChangeState(RTCControlType type, bool isPause, bool isLocal = false)
        {
            return MyRTC.ChangeState(PeerName, mMode, type, isPause, isLocal);
        }

        public bool PauseRTC() { return IsPause = ChangeState(RTCControlType.All, true); }
        public bool ResumeRTC() { bool ok = ChangeState(RTCControlType.All, false); if (ok) IsPause = false; return ok; }
        public bool PauseVideo() { return IsPauseVideo = ChangeState(RTCControlType.Video, true); }
        public bool ResumeVideo() { bool ok = ChangeState(RTCControlType.Video, false); if (ok) IsPauseVideo = false; return ok; }
        public bool PauseAudio() { return IsPauseAudio = ChangeState(RTCControlType.Audio, true); }
        public bool ResumeAudio() { bool ok = ChangeState(RTCControlType.Audio, false); if (ok) IsPauseAudio = false; return ok; }
        public bool PauseMicrophone() { return IsPauseMicrophone = ChangeState(RTCControlType.Audio, true, true); }
        public bool ResumeMicrophone() { bool ok = ChangeState(RTCControlType.Audio, false, true); if (ok) IsPauseMicrophone = false; return ok; }
        #endregion

        #region Events
        public event EventHandler<RTCEventArgs> StateChanged;
        public event EventHandler<RTCEventArgs> VideoCallback;
        public event EventHandler<RTCEventArgs> ErrorCallback;
        public event EventHandler<RTCEventArgs> SignalCallback;
        public event EventHandler<RTCDataArgs> DataCallback;
        public event EventHandler<LogEventArgs> PrintLog;

        /// <summary>Raises a signalling step to the listeners.</summary>
        protected void OnSignalCallback(object sender, RTCEventArgs e)
        {
            SignalCallback?.Invoke(sender, e);
            StateChanged?.Invoke(sender, e);
        }

        /// <summary>Handles a step of the engine or the signalling; a subclass that signals overrides it and raises what it does not keep.</summary>
        protected virtual void OnHandleSignalCallback(object sender, RTCEventArgs e)
        {
            OnSignalCallback(sender, e);
        }

        protected virtual void OnHandleVideoCallback(object sender, RTCEventArgs e)
        {
            VideoCallback?.Invoke(sender, e);
        }

        protected void OnHandleError(RTCStep step, RTCErrorType type, string message = "", string name = "")
        {
            Log(string.Format("{0} {1}: {2} {3}", step, type, message, name), true);
            ErrorCallback?.Invoke(this, new RTCEventArgs { Step = step, ErrType = type, ErrMsg = message });
        }

        /// <summary>A frame the library took on request (a screenshot).</summary>
        public void OnHandleScreenshot(int id, Bitmap bitmap)
        {
            OnHandleVideoCallback(this, new RTCEventArgs { Step = RTCStep.VideoStateLocal, Image = bitmap, ImageRotate = Rotate });
        }

        public void OnHandleDataChannel(byte[] data)
        {
            DataCallback?.Invoke(this, new RTCDataArgs { Data = data });
        }

        /// <summary>A decoded frame of the remote screen.</summary>
        public void SetImage(Bitmap bitmap, int rotation)
        {
            OnHandleVideoCallback(this, new RTCEventArgs { Image = bitmap, ImageRotate = rotation });
        }

        /// <summary>
        /// A message of the library: a JSON object whose "type" names what it carries ("sdp",
        /// "ice", "ice_state", "fps", "stats", "codec"), the value in "data".
        /// </summary>
        public void StartCallback(string message)
        {
            Dictionary<string, object> msg = new JavaScriptSerializer().DeserializeObject(message) as Dictionary<string, object>;
            if (msg == null || !msg.ContainsKey("type"))
                return;
            object data = msg.ContainsKey("data") ? msg["data"] : null;
            switch (Convert.ToString(msg["type"]))
            {
                case "sdp":
                    mLocalSdp = Convert.ToString(data);
                    Set(RTCStep.GetLocalSdp);
                    OnHandleSignalCallback(this, new RTCEventArgs { Step = IsSource ? RTCStep.SetLocalSdp : RTCStep.SetLocalAnswer, SignalBody = mLocalSdp });
                    break;
                case "ice":
                    mLocalIce = Convert.ToString(data);
                    lock (mLocalIceList) mLocalIceList.Add(mLocalIce);
                    Set(RTCStep.GetLocalIce);
                    OnHandleSignalCallback(this, new RTCEventArgs { Step = RTCStep.SetLocalIce, SignalBody = mLocalIce });
                    break;
                case "ice_state":
                    IceState = (RTCIceState)Convert.ToInt32(data);
                    OnHandleSignalCallback(this, new RTCEventArgs { Step = RTCStep.PeerConnectionState });
                    break;
                case "fps":
                    RtcPara = new RTCEventArgs { Step = RTCStep.RtcStats, Fps = Convert.ToInt64(data) };
                    OnHandleSignalCallback(this, RtcPara);
                    break;
                case "codec":
                    Dictionary<string, object> codec = data as Dictionary<string, object>;
                    if (codec != null)
                    {
                        CodecVideo = codec.ContainsKey("video") ? Convert.ToString(codec["video"]) : CodecVideo;
                        CodecAudio = codec.ContainsKey("audio") ? Convert.ToString(codec["audio"]) : CodecAudio;
                    }
                    break;
                case "stats":
                    Set(RTCStep.RtcStats);
                    break;
            }
        }
        #endregion

        #region Steps
        private ManualResetEvent GetStep(RTCStep step)
        {
            lock (mSteps)
            {
                ManualResetEvent ev;
                if (!mSteps.TryGetValue(step, out ev))
                    mSteps[step] = ev = new ManualResetEvent(false);
                return ev;
            }
        }

        /// <summary>Marks a step as done, waking whoever waits for it.</summary>
        public void Set(RTCStep step)
        {
            GetStep(step).Set();
        }

        /// <summary>Waits up to dblSeconds for a step, and makes it wait again afterwards.</summary>
        public bool WaitOne(RTCStep step, double dblSeconds)
        {
            ManualResetEvent ev = GetStep(step);
            bool done = ev.WaitOne(TimeSpan.FromSeconds(dblSeconds));
            ev.Reset();
            return done;
        }
        #endregion

        #region Peer connection
        public bool StartRTC(RTCMode mode, bool blnRestart)
        {
            if (mIsStarted && !blnRestart)
                return true;
            if (mIsStarted)
                StopRTC();
            mMode = mode;
            Dictionary<string, object> para = new Dictionary<string, object>
            {
                { "mode", (int)mode },
                { "icePolicy", (int)mIcePolicy },
                { "codec", mCodecName.ToString() },
                { "turn", Turn.ListUrls },
                { "turnUserName", Turn.UserName },
                { "turnPassword", Turn.Password },
                { "captureMode", (int)CaptureMode },
            };
            if (!MyRTC.CeratePeerConnection(PeerName, new JavaScriptSerializer().Serialize(para)) || !MyRTC.SetMediaCallBack(PeerName))
                return false;
            if (IsSource)
                SetOptions(mFps, mScreenWidth, mScreenHeight, ScreenIndex, (int)mQuality, ShowMouse, QualityType, RTCScreenState.None);
            mIsStarted = MyRTC.Start(PeerName);
            return mIsStarted;
        }

        public void StopRTC()
        {
            if (mIsStarted)
                MyRTC.Stop(PeerName);
            mIsStarted = false;
            HasICEConnected = false;
        }

        public virtual void ResetRTC()
        {
            mLocalSdp = string.Empty;
            mLocalIce = string.Empty;
            lock (mLocalIceList) mLocalIceList.Clear();
            mAnswerSdp = string.Empty;
            HasICEConnected = false;
            IceState = RTCIceState.Unknown;
            RtpVideo = null;
            Transport = null;
            CandidatePair = null;
            FirstRtpVideoTime = 0;
            Event = new RTCEventArgs();
        }

        public bool SetRemoteSdp(string sdp)
        {
            return MyRTC.SetRemoteSdp(PeerName, RTCSdpType.OfferSdp, sdp);
        }

        public bool SetAnswerSdp(string sdp)
        {
            mAnswerSdp = sdp;
            return MyRTC.SetRemoteSdp(PeerName, RTCSdpType.AnswerSdp, sdp);
        }

        public bool SetRemoteIce(string ice)
        {
            return MyRTC.AddIceCandidate(PeerName, ice);
        }

        public bool SetOptions(int fps, int width, int height, int screenIndex, int quality, bool showMouse, RTCQualityType qualityType, RTCScreenState screenState)
        {
            mFps = fps;
            mScreenWidth = width;
            mScreenHeight = height;
            ScreenIndex = screenIndex;
            mQuality = (RTCQuality)quality;
            ShowMouse = showMouse;
            QualityType = qualityType;
            long screenID = ScreenID != 0 ? ScreenID : screenIndex;
            return MyRTC.SetOptions(PeerName, screenID, fps, width, height, mQuality, showMouse);
        }

        /// <summary>Sends the current options again; setResolution marks them as a size change.</summary>
        public bool SetOptions(bool setResolution = false)
        {
            return SetOptions(mFps, mScreenWidth, mScreenHeight, ScreenIndex, (int)mQuality, ShowMouse, QualityType, setResolution ? RTCScreenState.SizeChange : RTCScreenState.None);
        }

        public virtual bool SetScreenIndex(int screenIndex, int screenWidth = 0, int screenHeight = 0, bool showMouse = true, RTCQualityType qualityType = RTCQualityType.Default, int fps = -1, RTCScreenState screenState = RTCScreenState.None)
        {
            return SetOptions(fps > 0 ? fps : mFps, screenWidth, screenHeight, screenIndex, (int)mQuality, showMouse, qualityType, screenState);
        }

        public bool GetScreenInfo()
        {
            return MyRTC.GetScreenInfo(PeerName, ScreenIndex);
        }
        #endregion

        #region Logging
        protected virtual StringBuilder GetFps()
        {
            StringBuilder builder = new StringBuilder();
            builder.AppendFormat("{0}: {1} fps, codec {2}/{3}, ice {4}", PeerName, RtcPara.Fps, CodecVideo, CodecAudio, IceState);
            return builder;
        }

        public void PrintFpsLog()
        {
            Log(GetFps().ToString(), true);
        }

        public void PrintRtcState()
        {
            MyRTC.GetRtcState(PeerName);
            Log(string.Format("{0}: started {1}, ice {2} ({3} -> {4})", PeerName, mIsStarted, IceState, LocalCandidateType, RemoteCandidateType), true);
        }

        protected void Log(string message, bool showInWindow = false)
        {
            MyLog.Log(string.Format("[{0}] {1}", PeerName, message), "", true);
            if (showInWindow)
                PrintLog?.Invoke(this, new LogEventArgs { Msg = message, MsgColor = Color.Black, Sender = this });
        }

        protected void LogException(Exception ex, string where = "")
        {
            Common.LogException(ex, string.IsNullOrEmpty(where) ? PeerName : where);
        }

        protected void LogException(string message, string where)
        {
            MyLog.Log(string.Format("[{0}] {1}: {2}", PeerName, where, message), "", true);
        }
        #endregion
    }
}
