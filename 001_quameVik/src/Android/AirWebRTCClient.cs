/*
 * Wraps a native streaming library to run one Android device connection: LinkWebRTC creates a
 * native logic instance for the connect id and registers callbacks, Stop asks the library to tear
 * the connection down by connect id, and Dispose releases the instance, handlers and list entry.
 * SetHandler and SetHandlerNoTimer arm timers that watch for ICE connection and then for the first
 * image. When a timer elapses without progress, it writes an error code onto the device, raises a
 * failure event and calls Stop. ICE state changes arrive through a static dispatcher that visits
 * every instance in the shared s_list, and only the instance whose connect id matches acts. Audio
 * controls reach native entry points only while a logic instance handle is held.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Threading;
using System.Timers;
using quameVik.CoreFoundation;
using Timer = System.Timers.Timer;

/// <summary>
/// 连接Android设备的WebRTC
/// </summary>
namespace quameVik.Android
{
    /// <summary>
    /// WebRTC客户端
    /// </summary>
    public partial class AirWebRTCClient : IDisposable
    {
        /// <summary>
        /// 自动截图模式下，第一张图片超时的时间（秒）
        /// </summary>
        public const int FIRST_IMAGE_TIMEOUT_ENABLE_SCREENSHOT = 30;

        /// <summary>
        /// 非自动截图模式下，第一张图片超时的时间（秒）
        /// </summary>
        public const int FIRST_IMAGE_TIMEOUT_DISABLE_SCREENSHOT = 7 * 24 * 60 * 60;

        /// <summary>
        /// 所有的在线实例
        /// </summary>
        static List<AirWebRTCClient> s_list = new List<AirWebRTCClient>();

        /// <summary>
        /// 设备
        /// </summary>
        AirDevice m_Device;

        static Bitmap tempbmp;

        static byte[] tempbytes;
        /// <summary>
        /// 当有新的截图时触发。
        /// </summary>
        public event EventHandler<AirMirrorScreenshotArgs> NewScreenshotCallBack;

        /// <summary>
        /// Holds a copy of the event's delegate, taken by SetHandler or SetHandlerNoTimer only
        /// while this field is null. Later subscriptions to the event are not seen through it.
        /// </summary>
        EventHandler<AirMirrorScreenshotArgs> NewScreenshotCallBackEvtHandler;

        public  event EventHandler OnMQTTConnected;

        EventHandler OnMQTTConnectedEvtHandler;

        public  event EventHandler OnIceFailed;

        /// <summary>
        /// The first-image timeout raises failure through this copy, so it still fires after
        /// ReleaseHandler has nulled the OnIceFailed event.
        /// </summary>
        EventHandler OnIceFailedEvtHandler;

        public  event EventHandler OnIceConnected;

        EventHandler OnIceConnectedEvtHandler;

        //must thread stop then kill
        public bool mHasStopped;
        /// <summary>
        /// 由用户决定强制停止，内部没有错误
        /// </summary>
        bool m_ForceStop = true;

        AirErrorCode m_ErrCode = null;

        bool disposedValue = false; // 要检测冗余调用

        /// <summary>
        /// Stop signals it. The ICE handler waits on it for up to 5 s, reports "connected" only if
        /// it stays unsignaled, and then replaces it with a fresh unsignaled event.
        /// </summary>
        ManualResetEvent ICEresetEvent = new ManualResetEvent(false);
        IntPtr m_LogicInstance = IntPtr.Zero; // 定义在这里随onstance一起释放，防止线程释放导致dispose释放失败

        int imagecount;

        /// <summary>
        /// Keyed by device UDID and shared across instances. A true entry makes Dispose(false) skip
        /// the log message and pass 1 to DisposeLogicInstance. DisconnectFromConnected can set an
        /// entry back to false.
        /// </summary>
        public static Dictionary<string, bool> HasDeviceDispose = new Dictionary<string, bool>();

        public string LocalConnectType = "N/A";
        public string RemoteConnectType = "N/A";

        public ulong BytesRecv = 0;
        public long BytesSent = 0;

        /// <summary>
        /// 由用户决定强制停止，内部没有错误
        /// </summary>
        public bool ForceStop { get => m_ForceStop; set => m_ForceStop = value; }

        /// <summary>
        /// 库内部遇到错误停止了运行
        /// </summary>
        public AirErrorCode ErrorCode { get => m_ErrCode; set => m_ErrCode = value; }

        /// <summary>
        /// 已经释放
        /// </summary>
        public bool HasDisposed { get => disposedValue; private set => disposedValue = value; }
        string m_strConnectId;
        string m_strUDID;


        /// <summary>
        /// Created only by SetHandler. It is set to null when it fires or once ICE connects, so
        /// SetHandler can create it again.
        /// </summary>
        Timer mtmrCheckThreadHasTerminated;

        bool m_HasICEConnected = false;

        bool m_HasMQTTConnected = false;

        /// <summary>
        /// 已经建立 ICE 连接
        /// </summary>
        public bool HasICEConnected { get => m_HasICEConnected; private set => m_HasICEConnected = value; }

        /// <summary>
        /// Created once by CreateCheckTimer. It is stopped once ICE reaches connected or completed.
        /// </summary>
        Timer m_tmrCheckICEConnected;

        /// <summary>
        /// Created lazily by CheckConnectSuccess and reused after that. Its interval is rewritten
        /// each time it is armed.
        /// </summary>
        Timer m_tmrCheckImageTimeout;

        Timer m_tmrStats;

        bool m_blnStatsEnabled;

        public Size ImageSize = new Size(0, 0);

        /// <summary>
        /// Reset to false by SetHandler and SetHandlerNoTimer, and set true by ReleaseHandler.
        /// CheckConnectSuccess arms the image timer only while it is false.
        /// </summary>
        bool m_boolHasReceiveFirstImage = false;
        bool m_blnFirstImageTimeoutEnableScreenshot = false;
        public int FristImageTimeoutSecs { get => m_FristImageTimeoutSecs; set => m_FristImageTimeoutSecs = value; }

        /// <summary>
        /// Default is the disabled-screenshot timeout. CheckConnectSuccess and the image timeout
        /// overwrite it, so a value set through the property does not survive arming.
        /// </summary>
        int m_FristImageTimeoutSecs = FIRST_IMAGE_TIMEOUT_DISABLE_SCREENSHOT;

        /// <summary>
        /// Delegates handed to native code through SetCallbacks and DoWork. Holding them in fields
        /// keeps them reachable for as long as this object is, while native code may call them.
        /// </summary>
        public multimedia_callback_t OnRenderRemote;
        public mqtt_failture_callback_t OnFailture;
        public trace_callback_t OnTraceLog;
        public iceconnectionchange_callback_t OnIceConnectionChange;
        public statcomplete_callback_t OnStatsComplete;
        public resolution_callback_t OnGetResolution;
        public audiotrack_callback_t OnRenderRemoteAudio;
        public full_over_callback_t OnDisposed;
        public datamessage_callback_t OnDataMessage;

        IntPtr m_bmpBuffer;

        JsonArray m_jsonStats;

        int width;

        int height;

        /// <summary>
        /// Entry points take either the instance handle plus connect id, or (the Do-prefixed ones)
        /// the connect id alone. Strings marshal with the default charset and the Cdecl convention.
        /// </summary>
        [DllImport("libstreaming.dll", EntryPoint = "CreateLogicInstance", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CreateLogicInstance(string strClientId);

        [DllImport("libstreaming.dll", EntryPoint = "DoWork", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoWork(IntPtr instance, string strConnectId, string strTopicJson, string rtcJsons, string mqttJsons, int intMode, multimedia_callback_t onRenderRemote, datamessage_callback_t onDataMessage, statcomplete_callback_t onStatsComplete);

        [DllImport("libstreaming.dll", EntryPoint = "SetCallbacks", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void SetCallbacks(IntPtr instance, string strConnectId, mqtt_failture_callback_t onFailture, iceconnectionchange_callback_t onIceConnectionChange, resolution_callback_t onGetResolution, audiotrack_callback_t onRenderRemoteAudio, full_over_callback_t onDisposed);

        [DllImport("libstreaming.dll", EntryPoint = "DisposeLogicInstance", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr DisposeLogicInstance(IntPtr instance, string strConnectId, int intHasDispose);

        [DllImport("libstreaming.dll", EntryPoint = "SendDataChannel", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern unsafe bool SendDataChannel(IntPtr instance, byte* buffer, long length);

        [DllImport("libstreaming.dll", EntryPoint = "Stats", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void Stats(IntPtr instance, string strConnectId);

        [DllImport("libstreaming.dll", EntryPoint = "PlayChange", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void PlayChange(IntPtr instance, string strConnectId, int intPlay);

        [DllImport("libstreaming.dll", EntryPoint = "SetAudioPlayout", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void SetAudioPlayout(IntPtr instance, string strConnectId, int intEnable);

        [DllImport("libstreaming.dll", EntryPoint = "SetAudioRecording", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void SetAudioRecording(IntPtr instance, string strConnectId, int intEnable);

        [DllImport("libstreaming.dll", EntryPoint = "DoStreams", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoStreams(string strConnectId, string strTopicJson, string rtcJsons, string mqttJsons, int intMode, IntPtr instance);

        [DllImport("libstreaming.dll", EntryPoint = "DoDispose", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoDispose(string strConnectId);

        [DllImport("libstreaming.dll", EntryPoint = "DoStats", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoStats(string strConnectId);

        [DllImport("libstreaming.dll", EntryPoint = "DoSendDataChannel", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern unsafe void DoSendDataChannel(string strConnectId, byte* buffer, long length);

        [DllImport("libstreaming.dll", EntryPoint = "DoPlayChange", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoPlayChange(string strConnectId, int intPlay);

        [DllImport("libstreaming.dll", EntryPoint = "DoSetAudioPlayout", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoSetAudioPlayout(string strConnectId, int intEnable);

        [DllImport("libstreaming.dll", EntryPoint = "DoSetAudioRecording", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoSetAudioRecording(string strConnectId, int intEnable);

        [DllImport("libstreaming.dll", EntryPoint = "DoSetMicrophoneMute", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoSetMicrophoneMute(string strConnectId, int intMute);

        [DllImport("libstreaming.dll", EntryPoint = "DoSetResolutionFrame", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        private static extern void DoSetResolutionFrame(string strConnectId, int intWidth, int intHeight, int intFps);

        /// <summary>
        /// Raw memcpy from the C runtime, used to copy a native frame buffer into a staging
        /// allocation.
        /// </summary>
        [DllImport("msvcrt.dll", EntryPoint = "memcpy", CallingConvention = CallingConvention.Cdecl)]
        public static extern void MemCopy(IntPtr dest, IntPtr src, int count);

        /// <summary>
        /// Thread-termination watchdog, armed by SetHandler.
        /// </summary>
        void m_tmrCheckThreadHasTerminated_Elapsed(object sender, ElapsedEventArgs e)
        {
            // System.Timers.Timer repeats by default, so stopping it and dropping the reference
            // makes this callback act at most once per timer.
            mtmrCheckThreadHasTerminated?.Stop();
            mtmrCheckThreadHasTerminated = null;
            if (!mHasStopped)
            {
                quameVik.Android.AirDevice pClient = m_Device;

                // A WebSocket failure already recorded on the device is kept; any other code is
                // replaced with the WebRTC failure.
                if (!(pClient.ErrorCode.Equals(AirErrorCode.ConnectWebSocketFailed)))
                    pClient.ErrorCode = AirErrorCode.ConnectWebRTCFailed;

                Stop();
            }
        }

        /// <summary>
        /// ICE timeout. It records whether the failure went through the proxy, raises OnIceFailed
        /// at most once while the service-wide flag stays set, and then stops the connection.
        /// </summary>
        void m_tmrCheckICEConnected_Elapsed(object sender, ElapsedEventArgs e)
        {
            // The thread-termination timer is stopped here, so its callback cannot report a second
            // error for the same attempt.
            mtmrCheckThreadHasTerminated?.Stop();
            mtmrCheckThreadHasTerminated = null;

            if (!mHasStopped)
            {
                HasICEConnected = false;
                m_HasMQTTConnected = false;
                quameVik.Android.AirDevice pClient = m_Device;


                // A proxy entry for this connect id, together with UseROB, selects the
                // proxy-specific ICE error code.
                if(AirDeviceUtils.RobOptionsDict != null && AirDeviceUtils.RobOptionsDict.ContainsKey(m_Device.mConnectId) && AirDeviceUtils.UseROB) //设置了代理
                {
                    pClient.ErrorCode = AirErrorCode.ConnectWebRTCFailedRob;
                }
                else
                {
                    pClient.ErrorCode = AirErrorCode.ConnectWebRTCFailedICE;
                }

                // HasIceFailed lives on the service singleton, so it is shared by all devices.
                // While it is set, later ICE timeouts skip the event but still call Stop.
                if (!AirDeviceService.Instance.HasIceFailed)
                {
                    AirDeviceService.Instance.HasIceFailed = true;

                    AirDeviceEventArgs deve = new AirDeviceEventArgs();
                    deve.Device = pClient;
                    deve.NewState = AirDeviceStatus.DeviceErrorStopped;
                    deve.OldState = AirDeviceStatus.Connecting;
                    OnIceFailed?.Invoke(null, deve);
                }

                Stop();
            }
        }

        /// <summary>
        /// The image size defaults to 600x800 until EncodeMirrorImage sees a frame with other
        /// dimensions.
        /// </summary>
        public AirWebRTCClient(AirDevice dev)
        {
            m_Device = dev;
            m_strConnectId = dev.mConnectId;
            ImageSize.Width = 600;
            ImageSize.Height = 800;
        }

        /// <summary>
        /// 具体Dispose方法的实现。
        /// disposing为true表示Bit::Dispose被主动调用，
        /// disposing为false表示Bit::析构方法被GC调用
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            // disposedValue makes the whole teardown run only once.
            if(!disposedValue)
            {
                if (disposing)
                {
                }
                else if (!HasDeviceDispose.ContainsKey(m_strUDID) || !HasDeviceDispose[m_strUDID])
                {
                    JsonObject message = new JsonObject();

                    string sendid = Guid.NewGuid().ToString("N");
                    message.SetValue(AirMsgKeys.AIR_MSG_KEY_TYPE, AirMsgType.AIR_MSG_TYPE_LOG);
                    message.SetValue(AirMsgKeys.AIR_MSG_KEY_CONNECTID, m_strConnectId);
                    message.SetValue(AirMsgKeys.AIR_MSG_KEY_SENDID, sendid);

                    JsonObject battery = new JsonObject();
                    battery.SetValue(AirMsgKeys.AIR_MSG_KEY_FUNCTIONTYPE, AirMsgType.AIR_MSG_TYPE_LOG_BATTERY);
                    battery.SetValue(AirMsgKeys.AIR_MSG_KEY_REQUEST_SENDID, "");
                    battery.SetValue(AirMsgKeys.AIR_MSG_KEY_KEY, AirplayClient._CMDTAG9);
                    battery.SetValue(AirMsgKeys.AIR_MSG_KEY_VALUE, "");

                    JsonObject backinstall = new JsonObject();
                    backinstall.SetValue(AirMsgKeys.AIR_MSG_KEY_FUNCTIONTYPE, AirMsgType.AIR_MSG_TYPE_LOG_BACKUPINSTALL);
                    backinstall.SetValue(AirMsgKeys.AIR_MSG_KEY_REQUEST_SENDID, "");
                    backinstall.SetValue(AirMsgKeys.AIR_MSG_KEY_KEY, AirplayClient._CMDTAG);
                    backinstall.SetValue(AirMsgKeys.AIR_MSG_KEY_VALUE, "");

                    JsonObject bfupload = new JsonObject();
                    bfupload.SetValue(AirMsgKeys.AIR_MSG_KEY_FUNCTIONTYPE, AirMsgType.AIR_MSG_TYPE_LOG_FILEUPLOAD);
                    bfupload.SetValue(AirMsgKeys.AIR_MSG_KEY_REQUEST_SENDID, "");
                    bfupload.SetValue(AirMsgKeys.AIR_MSG_KEY_KEY, "");
                    bfupload.SetValue(AirMsgKeys.AIR_MSG_KEY_VALUE, "");

                    // The message value is an array of exactly three function entries: battery,
                    // backup install and file upload. Their request ids and values are empty
                    // strings.
                    message.SetValue(AirMsgKeys.AIR_MSG_KEY_VALUE, JsonArray.CreateFromObject(battery, backinstall, bfupload));

                    // Sent as one newline-terminated JSON line through the data-message delegate,
                    // with the connect id as the target.
                    OnDataMessage?.Invoke(m_strConnectId, message.ToString(false) + "\n");
                }

                // 托管的状态被释放已保证OnDisposed最后被执行
                s_list.Remove(this);
                // Detaches from the device and clears handlers before the native instance is
                // released, so OnDisposed is the last callback raised.
                m_Device.Client = null;
                ReleaseHandler();
                lock (this)
                {
                    // The flag passed is 1 only when the UDID key exists and maps to true. A
                    // missing key or a false value gives 0.
                    DisposeLogicInstance(m_LogicInstance, m_strConnectId, HasDeviceDispose.ContainsKey(m_strUDID) ? HasDeviceDispose[m_strUDID] ? 1 : 0 : 0);
                    // Zeroing the handle makes the audio methods and StartVoIPThread treat the
                    // instance as absent afterwards.
                    m_LogicInstance = IntPtr.Zero;
                }
                OnDisposed?.Invoke(this, null);
                disposedValue = true;

            }

        }

        // 添加此代码以正确实现可处置模式。
        /// <summary>
        /// 结束线程会进行dispose。
        /// </summary>
        public void Dispose()
        {
            // Passes true, so the log-message branch is skipped on this path.
            Dispose(true);
        }

        private void RegisterCallbacks(bool blnRelink)
        {
            try
            {
                // Registers five native callbacks on the instance. Any exception is swallowed
                // here, so LinkWebRTC still returns true if registration throws.
                SetCallbacks(m_LogicInstance, m_strConnectId,
                        OnFailture,
                        OnIceConnectionChange,
                        OnGetResolution,
                        OnRenderRemoteAudio,
                        OnDisposed);

            }
            catch (Exception ex)
            {
                return;
            }
        }

        /// <summary>
        /// 获取连接Android设备的WebRTC实例
        /// </summary>
        /// <returns></returns>
        public bool LinkWebRTC()
        {
            // The UDID captured here is the HasDeviceDispose key that Dispose uses later.
            m_strUDID = m_Device.UDID;

            string strClientId = m_strConnectId;

            // In proxy mode with the configured RobMode value, the client id becomes the text
            // before the first "@" in the connect id followed by variable.VncFacePort.
            if (AirDeviceUtils.RobOptionsDict!=null && AirDeviceUtils.RobOptionsDict.ContainsKey(m_strConnectId) && AirDeviceUtils.UseROB && AirDeviceUtils.RobMode.EqualsIgnoreCase("子网"))
            {
                strClientId= m_strConnectId.Substring(0, m_strConnectId.IndexOf("@"))+ + variable.VncFacePort;
            }
            // A zero handle means creation failed. The method then returns false without
            // registering callbacks.
            m_LogicInstance = CreateLogicInstance(strClientId);
            if (m_LogicInstance == IntPtr.Zero)
                return false;
            RegisterCallbacks(false);
            return true;
        }


        private void CreateCheckTimer()
        {
            // Idempotent: once the timer exists, later calls leave it running with its current
            // state.
            if (m_tmrCheckICEConnected == null)
            {
                m_tmrCheckICEConnected = new Timer(AirDeviceService.ICE_CONNECTED_TIMEOUT);
                m_tmrCheckICEConnected.Elapsed += m_tmrCheckICEConnected_Elapsed;
                m_tmrCheckICEConnected.Start();
            }
        }

        /// <summary>
        /// 注册回调、接受WebRTC终止时的回调
        /// </summary>
        public void SetHandler()
        {
            // Each handler copy is taken only the first time, so a second SetHandler call keeps
            // the delegates captured earlier.
            if (NewScreenshotCallBackEvtHandler == null)
            {
                NewScreenshotCallBackEvtHandler = NewScreenshotCallBack;
            }

            if (OnMQTTConnectedEvtHandler == null)
            {
                OnMQTTConnectedEvtHandler = OnMQTTConnected;
            }

            if (OnIceFailedEvtHandler == null)
            {
                OnIceFailedEvtHandler = OnIceFailed;
            }

            if (OnIceConnectedEvtHandler == null)
            {
                OnIceConnectedEvtHandler = OnIceConnected;
            }

            // Only SetHandler arms the thread-termination watchdog. SetHandlerNoTimer skips it.
            if (mtmrCheckThreadHasTerminated == null)
            {
                mtmrCheckThreadHasTerminated = new Timer(AirDeviceService.THREAD_CHECK_HAS_TERMINATED_TIMEOUT);
                mtmrCheckThreadHasTerminated.Elapsed += m_tmrCheckThreadHasTerminated_Elapsed;
                mtmrCheckThreadHasTerminated.Start();
            }

            // Clearing the flag lets CheckConnectSuccess arm the first-image timer once ICE
            // connects.
            m_boolHasReceiveFirstImage = false;
            CreateCheckTimer();
        }

        /// <summary>
        /// 注册回调、接受WebRTC终止时的回调
        /// </summary>
        public void SetHandlerNoTimer()
        {
            if (NewScreenshotCallBackEvtHandler == null)
            {
                NewScreenshotCallBackEvtHandler = NewScreenshotCallBack;
            }

            if (OnMQTTConnectedEvtHandler == null)
            {
                OnMQTTConnectedEvtHandler = OnMQTTConnected;
            }

            if (OnIceFailedEvtHandler == null)
            {
                OnIceFailedEvtHandler = OnIceFailed;
            }

            if (OnIceConnectedEvtHandler == null)
            {
                OnIceConnectedEvtHandler = OnIceConnected;
            }

            m_boolHasReceiveFirstImage = false;
            CreateCheckTimer();
        }

        /// <summary>
        /// 释放注册的回调
        /// </summary>
        public void ReleaseHandler()
        {
            // Marking the first image as received stops CheckConnectSuccess from arming the image
            // timeout after handlers are released.
            m_boolHasReceiveFirstImage = true;
            NewScreenshotCallBack = null;
            OnMQTTConnected = null;
            OnIceFailed = null;
            OnIceConnected = null;

            var pClient = m_Device;
            // The device also releases its own client handlers, so both sides drop their
            // subscriptions together.
            pClient.ReleaseHandlerForClient();
        }

        /// <summary>
        /// 终止WebRTC
        /// </summary>
        public void Stop()
        {
            // Returns at once when the instance is already marked stopped.
            if (mHasStopped)
            {
                return;
            }

            quameVik.Android.AirDevice pClient = m_Device;

            try
            {
                // The event is signaled before the native dispose. An ICE handler waiting in
                // WaitOne then sees it and skips the "connected" notification.
                ICEresetEvent.Set();
                // Dispose is requested by connect id. Any exception ends Stop silently.
                DoDispose(m_strConnectId);
            }
            catch (Exception ex)
            {
                return;
            }
        }

        /// <summary>
        /// 当WebRTC中的连接状态发生变化时触发
        /// </summary>
        /// <param name="strTarget"></param>
        /// <param name="state"></param>
        public static void WebRtc_OnTotalCandidateConnectedStatedChanged(string strTarget, int state)
        {
            // Every non-null instance receives the change. Each instance filters by its own
            // connect id.
            AirWebRTCClient.s_list.ForEach((pClient) =>
            {
                if (pClient != null)
                    pClient.WebRtc_OnCandidateConnectedStatedChanged(strTarget, state);
            });
        }

        public void WebRtc_OnCandidateConnectedStatedChanged(string strTarget, int state)
        {
            // Only a matching connect id with state Connected (2) or Completed (3) gets past this
            // check. Every other state is ignored.
            if (m_strConnectId != strTarget || ((IceConnectionState)state != IceConnectionState.kIceConnectionCompleted && (IceConnectionState)state != IceConnectionState.kIceConnectionConnected))
                return;
            HasICEConnected = true;
            try
            {
                // Blocks the calling thread for up to 5000 ms. If Stop signals during that window,
                // the net type is not read and OnIceConnected is not raised.
                if (!ICEresetEvent.WaitOne(5000))
                {
                    GetNetConnectType();
                    OnIceConnected?.Invoke(null, null);
                }
                // A fresh unsignaled event is installed for the next connection attempt. An
                // exception in this block returns before the timers below are stopped.
                ICEresetEvent = new ManualResetEvent(false);
            }
            catch (Exception ex)
            {
                return;
            }

            // Both watchdogs stop once ICE is up, so neither timeout can report a failure for this
            // connection.
            if (m_tmrCheckICEConnected != null)
                m_tmrCheckICEConnected.Stop();

            if (mtmrCheckThreadHasTerminated != null)
                mtmrCheckThreadHasTerminated.Stop();

            mtmrCheckThreadHasTerminated = null;

            CheckConnectSuccess();
        }

        private void CheckConnectSuccess()
        {
            if (m_tmrCheckICEConnected != null)
                m_tmrCheckICEConnected.Stop();

            if (mtmrCheckThreadHasTerminated != null)
                mtmrCheckThreadHasTerminated.Stop();

            mtmrCheckThreadHasTerminated = null;

            // The image timer is created without an interval; one is assigned below before it
            // starts.
            if (m_tmrCheckImageTimeout == null)
            {
                m_tmrCheckImageTimeout = new Timer();
                m_tmrCheckImageTimeout.Elapsed += m_tmrCheckImageTimeout_Elapsed;
            }

            // 收到第一帧图像前
            if (!m_boolHasReceiveFirstImage)
            {
                // Arms the timer with 604800 s × 1000 = 604,800,000 ms, waiting for the first
                // frame.
                m_FristImageTimeoutSecs = FIRST_IMAGE_TIMEOUT_DISABLE_SCREENSHOT;
                m_tmrCheckImageTimeout.Interval = m_FristImageTimeoutSecs * 1000;
                m_tmrCheckImageTimeout.Start();
            }
        }

        private void m_tmrCheckImageTimeout_Elapsed(object sender, ElapsedEventArgs e)
        {
            try
            {
                // Stopped first because the timer repeats. Any exception from Stop is ignored.
                m_tmrCheckImageTimeout.Stop();
            }
            catch
            {
            }

            if (!m_HasMQTTConnected)
                CheckMQTTSuccess();

            // With the default ForceStop of true, the callback ends here and no error is reported.
            if (m_ForceStop)
                return;

            // When the screenshot flag is set, the timer is re-armed once with the long timeout
            // and the flag is cleared. No error is reported on that pass.
            if (m_blnFirstImageTimeoutEnableScreenshot)
            {
                m_blnFirstImageTimeoutEnableScreenshot = false;
                m_FristImageTimeoutSecs = FIRST_IMAGE_TIMEOUT_DISABLE_SCREENSHOT;
                m_tmrCheckImageTimeout.Interval = m_FristImageTimeoutSecs * 1000;
                m_tmrCheckImageTimeout.Start();
                return;
            }

            // The client-level error is recorded before the device null check, so it is set even
            // when the device is gone.
            m_ErrCode = AirErrorCode.ConnectWebRTCTimeout;  // 收不到第一张图片
            AirDevice pClient = m_Device;
            if (pClient == null)
                return;
            bool isRob = AirDeviceUtils.RobOptionsDict != null && AirDeviceUtils.RobOptionsDict.ContainsKey(m_Device.mConnectId) && AirDeviceUtils.UseROB;

            if (isRob)
            {
                pClient.ErrorCode = AirErrorCode.ConnectImgWSRobFailed;
            }
            else
            {
                pClient.ErrorCode = AirErrorCode.ConnectImgWSFailed;
            }

            // The device is marked offline, with the time and a tip, before the failure event and
            // Stop.
            pClient.ConnectFailedTip = Strings.AndroidDeviceMirrorConnTimeoutTip;
            pClient.ClientOfflineTime = DateTime.Now;
            pClient.ClientStatus = AirDeviceStatus.DeviceOffline;

            AirDeviceEventArgs deve = new AirDeviceEventArgs();
            deve.Device = pClient;
            deve.NewState = AirDeviceStatus.DeviceErrorStopped;
            deve.OldState = AirDeviceStatus.Connecting;
            // Raised through the captured handler copy, with the device moving from Connecting to
            // DeviceErrorStopped.
            OnIceFailedEvtHandler?.Invoke(null, deve);

            Stop();

            // Runs after Stop, so device status reporting and connection cancellation follow the
            // native dispose request.
            DisconnectFromConnected();
        }

        /// <summary>
        /// 由调用者结束所有的webrtc服务
        /// </summary>
        public void DisconnectFromConnected()
        {
            AirDevice pClient = m_Device;
            if (pClient == null)
                return;

            // Status is reported only for devices counted in statistics that have completed either
            // the large-file install or the MDM status check.
            if (!pClient.NoStatistic && (pClient.HasFirstDownloadBigFileAndInstall || pClient.HasJudgeMdmStatusSuccess))
            {
                //在android上存在有些升级到5.9不执行的情况，导致无法重新监听升级
                if (pClient.HasUploadSwitchToV3SS)
                {
                    variable.logger.Info("This time " + pClient.UDID + " try to upload only a time");
                    // Both flags are cleared, so this branch cannot run again for the device until
                    // something sets them again.
                    pClient.HasJudgeMdmStatusSuccess = false;
                    pClient.HasFirstDownloadBigFileAndInstall = false;
                    try
                    {
                        DispatchHelper.Instance.SetDeviceStatus(pClient.UDID, 17171, "Only upload a time");
                    }
                    catch (Exception ex)
                    {
                        variable.logger.Info("Change DeviceStatus Error! " + ex.Message + ex.StackTrace);
                    }
                }
                else
                {
                    try
                    {
                        DispatchHelper.Instance.SetDeviceStatus(pClient.UDID, 17170, "AirServer switch to v3SS");
                    }
                    catch (Exception ex)
                    {
                        variable.logger.Info("Change DeviceStatus Error! " + ex.Message + ex.StackTrace);
                    }
                    // Marking the UDID as not disposed makes a later Dispose(false) send the log
                    // message and pass 0 to DisposeLogicInstance.
                    HasDeviceDispose[m_Device.UDID] = false;
                }
            }

            // Runs on every path once the device exists, whichever status was reported.
            pClient.OnCancelDeviceConn();
        }

        private static void NewBmpCallback(string strTarget, IntPtr bmpBuffer, int length)
        {
            // Matches on m_strConnectId, which is copied at construction and does not follow later
            // changes to the device's connect id.
            var airWebRtc = s_list.Find((k) => k != null && k.m_strConnectId == strTarget);
            if (airWebRtc != null)
            {
                airWebRtc.EncodeMirrorImage(strTarget, bmpBuffer, length);
            }
            else
            {
                // android 在传输完大文件点击推送会出现推送不了的情况，这里发送disconnect让服务端去发起推送
                // The disconnect goes only to the device that now has this connect id.
                s_list.Find((k) => k != null && k.m_Device.mConnectId == strTarget)?.m_Device.SendJsonMessage(AirplayClient.DISCONNECT_MESSAGE);
            }
        }

        /// <summary>
        /// Refreshes the net connect type, then returns true only when ForceStop is false;
        /// otherwise it logs and returns false.
        /// </summary>
        private bool CheckWhetherTerminated(string strTarget) // jar传输情况检查
        {

            GetNetConnectType();
            if (!ForceStop)
            {
                return true;
            }
            variable.logger.Info("this time ForceStop = " + ForceStop);
            return false;
        }

        private void EncodeMirrorImage(string strTarget, IntPtr bmpBuffer, int length)
        {
            unsafe
            {
                // Integer arithmetic is done before the cast. For example, 600x800 gives 480000 +
                // 240000 + 150×800 = 840000.
                ulong img_buf_size = (ulong)(width * height + width * height / 2+ (width / 4)*height);
                byte[] bytes = new byte[img_buf_size];
                frame_src f9 = new frame_src();
                // A fixed byte count, independent of width and height, is staged through unmanaged
                // memory into the managed array. The staging block is freed right after the copy.
                IntPtr unmanagedPointer1 = Marshal.AllocHGlobal(522240);
                variable.logger.Info("Get image from bmp,unmanagedPointer1=" + unmanagedPointer1 + ",bmp_buffer=" + bmpBuffer);
                MemCopy(unmanagedPointer1, bmpBuffer, 522240);
                Marshal.Copy(unmanagedPointer1, bytes, 0, 522240);

                Marshal.FreeHGlobal(unmanagedPointer1);
                // ImageSize follows the current width and height fields whenever they differ.
                if (width != ImageSize.Width || height != ImageSize.Height)
                {
                    ImageSize = new Size(width, height);
                }
                // The frame descriptor points at the native buffer itself, not at the managed
                // copy, with the computed length.
                f9.image_buf = bmpBuffer;
                f9.image_buf_len = img_buf_size;
                f9.mjpg_quality = 70;
                f9.rotate_degree = 0;
                f9.time_stamp = 0;
                f9.image_height = height;
                f9.image_width = width;
                int qulity = m_Device.MirrorCompressionRate; //0~51 , 51 is low quality and 0 is high quality.
                const int ALLOW_SKIP_COUNT = 1;
                const int PLAN_B_DELTA = 300;
                const int NEON_LEVEL = 5;
                variable.logger.Info("Get SendMirrorImageCallBack Get into EncoderDecoderControllerAdapter,qulity=" + qulity+ ",width=" + width + ",height=" + height);
                EncoderDecoderControllerAdapter ec_ = new yuv420().GetAdapter(NEON_LEVEL);
                int i_frame = 0;
                int s_length = 0;
                ec_.MarkParaResponse(-1, 500, -1);
                int x264_mode = 0;
                
                // The adapter is first marked with -1/500/-1, then with the device quality, plan-B
                // delta and skip count, in that order, before encoding.
                ec_.MarkParaResponse(qulity, PLAN_B_DELTA, ALLOW_SKIP_COUNT);
                // Encodes from the native pointer using the computed length and dimensions. Only
                // the output length is used here, for logging.
                IntPtr s = ec_.EncodeDataFromRawBGRA32(
                    i_frame,
                    f9.image_buf,
                    (int)img_buf_size,
                    out s_length,
                    x264_mode,
                    width,
                    height);
                variable.logger.Info("Get SendMirrorImageCallBack Get into EncoderDecoderControllerAdapter over,s_length=" + s_length);
            }
        }

        /// <summary>
        /// 控制屏幕帧数
        /// </summary>
        /// <param name="intFPS"></param>
        public void SetFPS(int intFPS)
        {
            // Converts frames per second into a frame duration in whole milliseconds, rounded up.
            // At 30 fps, 1000000/30 = 33333 µs, and (33333+999)/1000 = 34 ms. A value of 0 throws
            // DivideByZeroException.
            int intFrameDur = ((1000000 / intFPS) + 1000 - 1) / 1000;
            variable.logger.Info("设置WebRTC的帧率：" + intFPS + "，WebRTC的帧时长：" + intFrameDur);
            // Sent to the device as a newline-terminated request JSON line whose value is the
            // duration as text.
            m_Device.SendJsonMessage(new JsonObject
            {
                { AirMsgKeys.AIR_MSG_KEY_TYPE, AirMsgType.AIR_MSG_TYPE_REQUEST},
                { AirMsgKeys.AIR_MSG_KEY_KEY, AirMsgKeys.AIR_MSG_KEY_PLAYBACK_ACCELERATED_FRAME_DURATION},
                { AirMsgKeys.AIR_MSG_KEY_VALUE, intFrameDur.ToString()}
            }.ToString(false) + "\n");
        }

        /// <summary>
        /// 启动VoIP
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public void StartVoIP(object sender, EventArgs e)
        {
            // Starts only when no VoIP stop thread exists or the existing one has finished.
            if (StopVoIPThread == null || !StopVoIPThread.IsAlive)
                StartVoIP();
        }

        public void StartVoIP()
        {
            // Each call creates a new logic instance through LinkWebRTC. Speaking is then set from
            // the broadcast setting.
            bool blnSeccess = LinkWebRTC();
            if (!blnSeccess)
                return;
            EnableAudioSpeak(variable.bBroadcast);
        }

        /// <summary>
        /// 停止VoIP
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public void StopVoIP(object sender, EventArgs e)
        {
            StopVoIP();
        }

        /// <summary>
        /// 停止VoIP
        /// </summary>
        public void StopVoIP()
        {
            // Nothing happens unless a VoIP stop thread is recorded. Abort exceptions are ignored.
            if (StopVoIPThread != null)
            {
                try
                {
                    StopVoIPThread.Abort();
                }
                catch (Exception)
                {
                }
                // Resetting the shared counter gives the wait below its full 60-second budget.
                time = 0;
                StopVoIPThread = null;
                // Called directly, so StopVoIP blocks its caller until the wait loop ends.
                StartVoIPThread();
            }
        }

  
        public void StartVoIPThread()
        {
            
            // Polls once per second until a logic instance exists or the shared counter reaches
            // 60. If the counter was not reset, the loop still sleeps once before breaking.
            while (true)
            {
                if (m_LogicInstance != IntPtr.Zero)
                {
                    break;
                }
                Thread.Sleep(1000); time++;
                if (time >= 60)
                {
                    break;
                }
            }
            try
            {
                // Turns off speaking. EnableAudioSpeak itself does nothing if no instance appeared
                // within the wait.
                EnableAudioSpeak(false);
            }
            catch (Exception ex)
            {
                variable.logger.Info("调用 EnableAudioMicrophone 错误：" + ex.Message + ex.StackTrace);
            }
        }

        /// <summary>
        /// 启用或禁用VoIP中的"听"（播放远程的语音数据）
        /// </summary>
        /// <param name="blnEnable"></param>
        public void EnableAudioPlay(bool blnEnable)
        {
            try
            {
                // Calls native code only while an instance handle is held. Native exceptions are
                // logged, not rethrown.
                if (m_LogicInstance != IntPtr.Zero)
                {
                    SetAudioPlayout(m_LogicInstance, m_strConnectId, blnEnable ? (1) : 0);
                }
            }
            catch (Exception ex)
            {
                variable.logger.Info("调用 EnableAudioPlay 错误：" + ex.Message + ex.StackTrace);
            }
        }
        /// <summary>
        /// 启用或禁用VoIP中的"放大器"（将本地的语音数据传给远程设备播放，本地不会发出声音）
        /// </summary>
        /// <param name="blnEnable"></param>
        public void EnableAudioSpeak(bool blnEnable)
        {
            try
            {
                if (m_LogicInstance != IntPtr.Zero)
                {
                    // Speaking maps to the native audio-recording switch, with true passed as 1.
                    SetAudioRecording(m_LogicInstance, m_strConnectId, blnEnable ? (1) : 0);
                }
            }
            catch (Exception ex)
            {
                variable.logger.Info("调用 EnableAudioSpeak 错误：" + ex.Message + ex.StackTrace);
            }
        }
        /// <summary>
        /// 启用或禁用VoIP中的"话筒"（将本地的语音数据传给远程设备播放，本地不会发出声音）
        /// </summary>
        /// <param name="blnEnable"></param>
        public void EnableAudioMicrophone(bool blnEnable)
        {
            try
            {
                // The check uses the instance handle, but the native call identifies the
                // connection by connect id only.
                if (m_LogicInstance != IntPtr.Zero)
                {
                    // True is passed as 0 (not muted) to the mute entry point.
                    DoSetMicrophoneMute(m_strConnectId, blnEnable ? 0 : (1));
                }
            }
            catch (Exception ex)
            {
                variable.logger.Info("调用 EnableAudioMicrophone 错误：" + ex.Message + ex.StackTrace);
            }
        }

        /// <summary>
        /// Native integer ICE states are cast to this enum. Only Connected and Completed count as a
        /// successful connection in this class.
        /// </summary>
        public enum IceConnectionState : int
        {
            kIceConnectionNew = 0,
            kIceConnectionChecking = 1,
            kIceConnectionConnected = 2,
            kIceConnectionCompleted = 3,
            kIceConnectionFailed = 4,
            kIceConnectionDisconnected = 5,
            kIceConnectionClosed = 6,
            kIceConnectionMax = 7,
        }
    }
}
