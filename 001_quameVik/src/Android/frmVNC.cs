/*
 * A desktop window that mirrors and controls a remote device's screen and doubles as a live log
 * viewer. Static helpers keep one window per key in DictFormVNC: ShowVNC finds or creates a
 * window, shows it without stealing focus from the active form, and starts its connection, while
 * RemoveVNC drops the entry. Log lines from MyLog, socket callbacks and mouse handling all go into
 * a queue guarded by _SyncObj. A two-second timer drains that queue into debugBox on the UI
 * thread. Signalling messages are wrapped as JSON and sent to the device through the shared
 * AirSocket, and mouse positions inside the virtual display are sent by share code.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using System.Linq;
using quameVik.CoreFoundation;
using quameVik.CoreModule;
using System.Timers;

namespace quameVik.Android
{
    public partial class frmVNC : Form
    {
        #region 静态属性
        /// <summary>
        /// 是否显示预览窗口
        /// </summary>
        private static bool _IsShowLocalVideo = false;
        /// <summary>
        /// Static, so one value is shared by every frmVNC window in the process.
        /// </summary>
        public static bool IsShowLocalVideo
        {
            get
            {
                return _IsShowLocalVideo;
            }
            set
            {
                _IsShowLocalVideo = value;
            }
        }

        /// <summary>
        /// 是否使用嵌入式WebView显示
        /// </summary>
        private static bool _IsWebView = false;
        /// <summary>
        /// Static like IsShowLocalVideo; a change affects all windows, not just one.
        /// </summary>
        public static bool IsWebView
        {
            get
            {
                return _IsWebView;
            }
            set
            {
                _IsWebView = value;
            }
        }

        /// <summary>
        /// Per window. ShowVNC sets it only when it creates a new window, so a window that is found
        /// and reused keeps its old value even if a different isWebRTC is passed.
        /// </summary>
        private bool _IsWebRTC = true;
        public bool IsWebRTC
        {
            get
            {
                return _IsWebRTC;
            }
            set
            {
                _IsWebRTC = value;
            }
        }

        /// <summary>
        /// dictionary存储VNC窗口
        /// </summary>
        private static Dictionary<string, frmVNC> DictFormVNC = new Dictionary<string, frmVNC>();

        /// <summary>
        /// Created lazily by ShowMainLog and reused afterwards. Because its share_code is always
        /// _DebugLogShareCode, every call to ShowMainLog resolves to the same window key.
        /// </summary>
        private static AirDevice _DebugLogDevice = null;
        private static string _DebugLogShareCode = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160040);
        #endregion

        #region 实例属性
        /// <summary>
        /// 实际显示模式
        /// </summary>
        private AirMirrorMode _RealAirMirrorMode = AirMirrorMode.VirtualDisplay;          // 默认虚拟屏幕
        /// <summary>
        /// Set from the device's MirrorRootMod in the device constructor. It stays VirtualDisplay
        /// when no device is given.
        /// </summary>
        public AirMirrorMode RealAirMirrorMode
        {
            get
            {
                return _RealAirMirrorMode;
            }
            set
            {
                _RealAirMirrorMode = value;
            }
        }

        /// <summary>
        /// 当前的投屏模式
        /// </summary>
        private AirMirrorMode _CurrentAirMirrorMode = AirMirrorMode.VirtualDisplay;          // 默认虚拟屏幕
        public AirMirrorMode CurrentAirMirrorMode
        {
            get
            {
                return _CurrentAirMirrorMode;
            }
            set
            {
                _CurrentAirMirrorMode = value;
            }
        }

        /// <summary>
        /// Assigned only through SetClient; this form does not create it.
        /// </summary>
        private MqttRTCClient _Client;
        private Thread _ThreadConnect = null;
        private bool _WebRTCIsConnected = false;
        private string _ShareUrl = string.Empty;


        private bool _Mdns = false;
        /// <summary>
        /// 是否使用显示活动日志的模式
        /// </summary>
        private bool _IsLogMode = true;                               // 独立运行日志模式       
        /// <summary>
        /// Besides being stored, the mode picks the title branch when Folder.IsAirDroidCast is set,
        /// and it decides (ScreenShare or not) which key ShowVNC computes.
        /// </summary>
        private RTCMode _Mode = RTCMode.ScreenViewer;
        private string _ShareCode = string.Empty;

        private AirDevice _Device = null;
        private AirSocket _AirSocket = null;
        private AirServerData _AirData = null;
        private Thread _ThreadReceive = null;
        private Thread _ThreadCheck = null;
        public DateTimeOffset ConnStartTime = DateTimeOffset.MinValue;

        /// <summary>
        /// Guards _QueueLogData, which is filled from logger and socket callback threads and
        /// emptied on the UI thread.
        /// </summary>
        private object _SyncObj = new object();
        private System.Timers.Timer _TimerLog;
        /// <summary>
        /// Each entry is a message with its display colour. A null key is reserved to mean "queue
        /// empty", so a real message is never null.
        /// </summary>
        private Queue<KeyValuePair<string, Color>> _QueueLogData = new Queue<KeyValuePair<string, Color>>();
        private RTCStatistics _Statistics;
        private string _LogFileName;
        /// <summary>
        /// Starts at DateTime.MinValue in the constructor, so the first mouse event is never
        /// throttled.
        /// </summary>
        private DateTime _PrevTime;
        /// <summary>
        /// Remembers whether the last reported mouse position was inside the display rectangle.
        /// OnMouseCallback uses it to report the first move out of the rectangle but not later
        /// ones.
        /// </summary>
        private bool _MouseInsideBox;
        protected int MaxTextWidth;
        private bool _IsClosed;
        private bool _IsPaused;
        private VDSAuthStatus _AuthStatus;
        public long mConnectSuccessTime;
        private bool _IsLogShow;
        private bool _IsInputMode;
        #endregion

        #region 控件
        private System.ComponentModel.IContainer components;
        private RichTextBox debugBox;
        private Button button1;
        private skPictureBox picScreen;
        private Button button2;
        private Button button3;
        private Button button4;
        private Button button5;
        private Button button6;
        private Button button7;
        private Button button8;
        private Button button9;
        private Button button10;
        private Panel panel1;
        private Button button11;
        private Button button12;
        private Button button13;
        private Button button14;
        private Button button15;
        private Button button16;
        private Button button17;
        private Button button18;
        private ContextMenuStrip contextMenuStrip1;
        private Button button19;
        private Button button20;
        private ContextMenuStrip contextMenuStrip2;
        private ContextMenuStrip contextMenuStrip3;
        private TextBox txtInput;
        private CheckBox checkBox1;
        private Button button21;
        private Button button22;
        private Button button23;
        private Button button24;
        private Button button25;
        private Button button26;
        private Button button27;
        private Button button28;
        private Button button29;
        private CheckBox checkBox2;
        private ContextMenuStrip contextMenuStrip4;
        private TextBox txtText;
        private Button button30;
        private Button button31;
        private Button button32;
        private ComboBox comboBox1;
        private CheckBox checkBox3;
        private CheckBox checkBox4;
        private Button button33;
        private Button button34;
        #endregion

        #region 鼠标属性
        public bool IsMouseDown;
        public Point MouseDownLocation = Point.Empty;
        public Point MouseMoveLocation = Point.Empty;
        public MouseButtons MouseButton;
        public DateTime MouseDownTime = DateTime.Now;
        private DateTime _LastMouseTime = DateTime.Now;
        public const string URL_TURN_OFF_BRIGHTNESS = "/sdctl/airmirror/turn_off_brightness/";
        private Point _LastMouseLocation = Point.Empty;
        #endregion

        #region 窗口管理
        /// <summary>
        /// 显示或查找VNC窗口
        /// </summary>
        public static frmVNC ShowVNC(AirDevice dev, RTCMode mode, string shareCode = "", bool isLogMode = true, bool onlyFind = false, bool isWebRTC = true)
        {
            // With onlyFind set, the method returns whatever the dictionary holds, or null. That
            // may be a disposed form, because the disposed check only happens on the create path.
            frmVNC frm = null;
            string key = RTCStatistics.GetKey(dev, shareCode, mode == RTCMode.ScreenShare);
            if (DictFormVNC.ContainsKey(key))
            {
                frm = DictFormVNC[key];
            }

            if (!onlyFind)
            {
                // A disposed window is replaced by a new one under the same key, which overwrites
                // the stale dictionary entry.
                if (frm == null || frm.IsDisposed)
                {
                    frm = new frmVNC(dev, mode, shareCode, isLogMode);
                    frm.IsWebRTC = isWebRTC;
                    DictFormVNC[key] = frm;
                }

                Form focusedForm = null;
                foreach (Form item in Application.OpenForms)
                {
                    if (item.Focused)
                    {
                        focusedForm = item;
                        break;
                    }
                }

                // No form has focus, for example when the call comes from a background event, so
                // the first open form named in the looked-up list is used instead. If none match,
                // GetMainFormAll falls back to the first open form.
                if (focusedForm == null)
                {
                    List<string> list = new List<string>();
                    list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160058));
                    if (dev != null && dev.IsSOS)
                    {
                        list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160058));
                    }
                    else
                    {
                        list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160074));
                    }
                    List<Form> listForm = GetMainFormAll(list);
                    if (listForm.Count > 0)
                    {
                        focusedForm = listForm[0];
                    }
                }

                // Show() would activate the new window. Activating the previous form again keeps
                // focus where the user had it.
                if (!frm.Visible)
                {
                    frm.Show();
                    if (focusedForm != null)
                    {
                        focusedForm.Activate();
                    }
                }

                // Runs on every call, including for a window that already existed and was visible.
                frm.StartConnect();

                // Setting TopMost to true and then false raises the window above others once
                // without leaving it always on top.
                if (!isLogMode)
                {
                    frm.TopMost = true;
                    frm.Activate();
                    frm.TopMost = false;
                }
            }

            return frm;
        }

        /// <summary>
        /// 移除VNC窗口
        /// </summary>
        public static void RemoveVNC(AirDevice dev, string shareCode = "")
        {
            // The plain (non-remote-control) key is tried first, and the method stops as soon as
            // one entry is removed. The remote-control key is tried only when
            // Folder.IsAirDroidBusiness is set.
            string key = GetKey(dev, shareCode, false);
            if (DictFormVNC.ContainsKey(key))
            {
                DictFormVNC.Remove(key);
                return;
            }

            if (Folder.IsAirDroidBusiness)
            {
                key = GetKey(dev, shareCode, true);
                if (DictFormVNC.ContainsKey(key))
                {
                    DictFormVNC.Remove(key);
                }
            }
        }

        /// <summary>
        /// 显示主日志窗口
        /// </summary>
        public static void ShowMainLog()
        {
            // Does nothing unless MyLog.ShowLog is on. No placeholder device or window is created
            // otherwise.
            if (!MyLog.ShowLog)
            {
                return;
            }

            if (_DebugLogDevice == null)
            {
                _DebugLogDevice = new AirDevice();
                _DebugLogDevice.share_code = _DebugLogShareCode;
            }

            ShowVNC(_DebugLogDevice, RTCMode.ScreenViewer, _DebugLogDevice.share_code, true, false, true);
        }

        /// <summary>
        /// 获取窗口的Key
        /// </summary>
        public static string GetKey(AirDevice dev, string shareCode = "", bool isRemoteContrl = false)
        {
            // Precedence: a non-empty shareCode wins outright. Otherwise a Cast build or SOS
            // device uses device_id. Otherwise isRemoteContrl picks the device id formatted with
            // AirMirrorMode.RemoteControl, and the default is DeviceIDAndMirrorType. A null device
            // with no share code yields an empty key.
            string key = string.Empty;
            if (!string.IsNullOrEmpty(shareCode))
            {
                key = shareCode;
            }
            else if (dev != null)
            {
                if (Folder.IsAirDroidCast || dev.IsSOS)
                {
                    key = dev.device_id;
                }
                else if (isRemoteContrl)
                {
                    key = string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(34308), dev.device_id, AirMirrorMode.RemoteControl);
                }
                else
                {
                    key = dev.DeviceIDAndMirrorType;
                }
            }
            return key;
        }

        /// <summary>
        /// Returns the first match from GetMainFormAll, or null when no forms are open or typeName
        /// is empty.
        /// </summary>
        public static Form GetMainForm(string typeName = "MainForm")
        {
            List<Form> listForm = GetMainFormAll(typeName);
            if (listForm.Count > 0)
            {
                return listForm[0];
            }
            return null;
        }

        /// <summary>
        /// An empty or null name gives an empty list, so the result is empty. The first-open-form
        /// fallback in the list overload needs at least one name.
        /// </summary>
        public static List<Form> GetMainFormAll(string formName)
        {
            List<string> list = new List<string>();
            if (!string.IsNullOrEmpty(formName))
            {
                list.Add(formName);
            }
            return GetMainFormAll(list);
        }

        /// <summary>
        /// A form matches if either its short type name or its full type name is in the list. When
        /// names were given but nothing matched, the first open form is returned instead, so
        /// callers get a non-empty result whenever any form is open.
        /// </summary>
        public static List<Form> GetMainFormAll(List<string> listFormName)
        {
            List<Form> listForm = new List<Form>();
            try
            {
                if (listFormName.Count > 0)
                {
                    foreach (Form item in Application.OpenForms)
                    {
                        if (listFormName.Contains(item.GetType().Name) || listFormName.Contains(item.GetType().FullName))
                        {
                            listForm.Add(item);
                        }
                    }

                    if (listForm.Count == 0 && Application.OpenForms.Count > 0)
                    {
                        listForm.Add(Application.OpenForms[0]);
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors, for example OpenForms changing during the loop, are logged. Whatever was
                // collected before the failure is still returned.
                Common.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160102));
            }
            return listForm;
        }
        #endregion

        #region 构造函数
        /// <summary>
        /// 构造函数
        /// </summary>
        public frmVNC()
        {
            // FileNameAll is the value OnLogCallback treats as "accept messages for every log
            // file".
            _LogFileName = MyLog.FileNameAll;
            _PrevTime = DateTime.MinValue;
            // Stamped at construction in seconds, not when a connection actually succeeds.
            mConnectSuccessTime = TimestampHelper.GetNowTimestampSeconds();
            _IsLogShow = MyLog.IsLogShow;

            InitializeComponent();
            SetOEMInfo();
        }

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="isLogMode">是否独立日志模式</param>
        public frmVNC(AirDevice dev, RTCMode mode, string shareCode = "", bool isLogMode = true)
            : this()
        {
            // The chained this() call has already run InitializeComponent, so the controls used
            // below (txtInput, Icon, Text) exist.
            _IsLogMode = isLogMode;
            _Mode = mode;
            _Device = dev;
            _ShareCode = shareCode;

            // Only this branch checks _Device for null. The title branches below dereference
            // _Device, except the debug-log branch, so the title code expects a device.
            if(_Device != null)
            {
                this.RealAirMirrorMode = _Device.AirMirror.MirrorRootMod;
            }


            List<string> list = new List<string>();
            list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160058));
            if (dev != null && dev.IsSOS)
            {
                list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160058));
            }
            else
            {
                list.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160074));
            }
            List<Form> listForm = GetMainFormAll(list);
            if (listForm.Count > 0)
            {
                // Takes the icon of the first form found by the same name lookup that ShowVNC uses
                // to choose a focus target.
                this.Icon = listForm[0].Icon;
            }

            this.txtInput.SendToBack();           // 后置输入框

            string title = string.Empty;
            // The debug log window is recognised by its share code matching the static
            // _DebugLogShareCode, not by a separate flag.
            if(_Device != null && _Device.share_code  == _DebugLogShareCode)
            {
                title = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160134);
            }
            else if (Folder.IsAirDroidCast)
            {
                if (_Mode == RTCMode.ScreenViewer)
                {
                    string strTitleDevice = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160142);
                    string deviceName = string.Empty;
                    // Falls back to the model when the device has no user-visible name.
                    if(string.IsNullOrEmpty(_Device.device_name))
                    {
                        deviceName = _Device.model;
                    }
                    else
                    {
                        deviceName = _Device.device_name;
                    }
                    title = string.Format(strTitleDevice, deviceName);
                }
                else
                {
                    title = string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160170), _ShareCode);
                }                
            }
            else
            {
                {
                    string strMirrorMode = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160198);
                    AirMirrorMode mirrorRoot = _Device.AirMirror.MirrorRootMod;

                    switch (mirrorRoot)
                    {
                        case AirMirrorMode.ScreenCast: // MediaProjection
                            {
                                strMirrorMode = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160208);
                                break;
                            }
                        case AirMirrorMode.VirtualDisplay: // VirtualDisplay
                            {
                                strMirrorMode = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160220);
                                break;
                            }
                        default:
                            {
                                strMirrorMode = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160232);
                                break;
                            }
                    }

                    string strDeviceName = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160244);
                    string strMirrorMode0 = strMirrorMode;

                    string deviceName = string.Empty;
                    // Ordinary devices without a share code are titled by model. SOS devices, or
                    // any device with a share code, are titled by their share code.
                    if (_Device.IsSOS == false && string.IsNullOrEmpty(_Device.share_code))
                    {
                        deviceName = _Device.model;
                    }
                    else
                    {
                        deviceName = string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160266), _Device.share_code);
                    }
                    title = string.Format(strDeviceName, strMirrorMode0, deviceName);
                }
            }

            // Appends the executable file's last write time, formatted with the looked-up format
            // string, to every title.
            string txtTitle = title + string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160280), new FileInfo(Application.ExecutablePath).LastWriteTime.ToString(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(115508)));
            this.Text = txtTitle;
        }
        #endregion

        #region 设置VNC/RTC客户端参数
        /// <summary>
        /// 设置客户端
        /// </summary>
        /// <param name="client"></param>
        /// <param name="dev"></param>
        public void SetClient(MqttRTCClient client, AirDevice dev)
        {
            this._Client = client;
            this._Device = dev;
            // The start time is copied into the client only once it has been set.
            // DateTimeOffset.MinValue means "not set yet".
            if (_Client != null && this.ConnStartTime != DateTimeOffset.MinValue)
            {
                _Client.ConnStartTime = this.ConnStartTime;
            }
        }
        #endregion


        #region Event Handler页面加载完成Form_Load
        /// <summary>
        /// 页面加载完成，注册事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Form1_Load(object sender, EventArgs e)
        {
            // Subscriptions are made in Load rather than in the constructor, so a window that is
            // created but never shown does not receive socket or log callbacks.
            _AirSocket = AirSocket.Instance;

            if (_AirSocket != null)
            {
                _AirSocket.CallBack += this.AirDevice_Pair_AirDeviceLogEvent;
            }
            MyLog.LogCallback += this.OnLogCallback;
            this.picScreen.PaintCompleted += OnPictureBoxPaintCompleted;

            // 启动计时器来检测日志
            this._TimerLog = new System.Timers.Timer();
            this._TimerLog.Elapsed += new ElapsedEventHandler(OnTimedEvent);

            // 每隔2秒调用一次日志输出
            this._TimerLog.Interval = 2000;

            // System.Timers.Timer raises Elapsed on a thread-pool thread, not the UI thread. That
            // is why do_log_panding marshals itself onto debugBox.
            this._TimerLog.Start();

            //
            // 我们需要执行下面的代码, 用于剪切板的监控, 监控剪切板的内容呢...
            //
            // Windows Vista and later
            //
            InputSender.AddClipboardFormatListener(this.Handle);
        }

        /// <summary>
        /// Runs after every completed paint of picScreen, not only the first. MyReset.Set is called
        /// each time with the same key.
        /// </summary>
        private void OnPictureBoxPaintCompleted(object sender, EventArgs e)
        {
            MyReset.Set(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160296), ""); //第一次画完图
        }
        #endregion

        #region 日志函数
        //
        // 重载的输出日志函数
        //
        public void OnPrintLog(string strMsg, Color msgColor)
        {
            // The timestamp and a separator are prefixed, so a message queued here is never empty
            // and is never mistaken for a dequeue request.
            this.LogQueue(DateTime.Now.ToString(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(153910)) + qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(88800) + strMsg, msgColor);
        }

        /// <summary>
        /// 显示日志回调
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public void OnLogCallback(object sender, LogEventArgs e)
        {
            // A window opened with FileNameAll shows messages for every file. Otherwise only
            // messages whose FileName equals this window's _LogFileName are queued.
            if (_LogFileName == MyLog.FileNameAll || e.FileName == _LogFileName)
            {
                LogQueue(e.Msg, e.MsgColor);
            }
        }

        /// <summary>
        /// 获取或加入显示队列
        /// </summary>
        /// <param name="strMsg"></param>
        /// <param name="msgColor"></param>
        private KeyValuePair<string, Color> LogQueue(string strMsg, Color msgColor, bool isClear = false)
        {
            // One locked method serves three operations. isClear empties the queue. A null or
            // empty message dequeues one entry. Any other message is enqueued. When the dequeue
            // finds nothing, the default pair with a null key is returned, and the drain loop
            // stops on that.
            KeyValuePair<string, Color> result = new KeyValuePair<string, Color>(null, Color.Black);
            lock (_SyncObj)
            {
                if (isClear)
                {
                    _QueueLogData.Clear();
                }
                else
                {
                    // An empty string cannot be logged through this method; it is treated as a
                    // request to dequeue.
                    if (string.IsNullOrEmpty(strMsg))
                    {
                        if (_QueueLogData.Count > 0)
                        {
                            result = _QueueLogData.Dequeue();
                        }


                    }
                    else
                    {
                        _QueueLogData.Enqueue(new KeyValuePair<string, Color>(strMsg, msgColor));
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// 使用定时器在文本框的后边打印日志
        /// </summary>
        /// <param name="source"></param>
        /// <param name="e"></param>
        private void OnTimedEvent(Object source, ElapsedEventArgs e)
        {
            try
            {
                // The timer is stopped before draining and restarted in do_log_panding's finally.
                // A slow drain therefore never overlaps with the next tick. Any exception here is
                // swallowed.
                this._TimerLog.Stop();
                do_log_panding();
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// 定时处理未出来的日志
        /// </summary>
        private void do_log_panding()
        {
            // When called from the timer thread, the method re-posts itself to the UI thread and
            // returns before the try block. The finally that restarts the timer runs in that
            // posted call.
            if (this.debugBox.InvokeRequired)
            {
                this.debugBox.BeginInvoke(new ThreadStart(do_log_panding));
                return;
            }
            try
            {
                bool bAddOneLine = false;
                while (true)
                {
                    // Dequeues one entry per pass until a null key signals an empty queue.
                    // Messages that arrive during the drain are picked up in the same pass.
                    KeyValuePair<string, Color> pair = LogQueue(null, Color.Black);
                    if (pair.Key == null)
                    {
                        break;
                    }

                    // 如果接受的数据多少行高于设定数字
                    if (this.debugBox.Lines.Length > MyLog.MaxLine)
                    {
                        // The whole box is cleared once its line count exceeds MyLog.MaxLine;
                        // older lines are not trimmed one by one. With MaxLine 1000, the box is
                        // emptied as the 1002nd line is about to be added.
                        this.debugBox.Clear();
                    }

                    this.debugBox.SelectionColor = pair.Value;
                    this.debugBox.AppendText(pair.Key + "\n");

                    //
                    // 这里会导致 Form 变成 Idle 状态, 导致其他事件无法收到
                    //
                    Application.DoEvents();
                    bAddOneLine = true;
                }
                if (bAddOneLine)
                {
                    // Scrolls only when at least one line was appended, so an idle tick leaves the
                    // user's scroll position alone.
                    debugBox.ScrollToCaret();
                }

            }
            catch (Exception ex)
            {
                Common.LogException(ex, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160344));
            }
            finally
            {
                this._TimerLog.Start();
            }
        }

        /// <summary>
        /// 按结果着色输出日志
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void OnLogResultCallback(object sender, LogEventArgs e)
        {
            // Success is shown in black and failure in red.
            this.OnPrintLog(e.Msg, e.Result ? Color.Black : Color.Red);
        }
        #endregion

        #region RTC回调函数
        /// <summary>
        /// 推送数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        public void OnRTC_WebSocketSignal_Send(object sender, RTCEventArgs e)
        {
            // With no event or no signal body, nothing is sent.
            if (e == null || e.SignalBody == null)
            {
                return;
            }
            // Without a Pid, the signal is sent as a new command built from two entries. With a
            // Pid, it is sent as a reply carrying a numeric 1 and the Pid, so the device can match
            // it to its request.
            if (string.IsNullOrEmpty(e.Pid))
            {
                Dictionary<object, object> dic = new Dictionary<object, object>();
                dic.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(96100), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(98136));
                dic.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(9042), e.SignalBody);
                string sendString = MyJson.ConvertToJsonString(dic, true);

                // The dictionary is serialised and then parsed back, because this path needs a
                // JsonObject rather than a string. The content returned through ref is not used.
                if (Folder.IsAirDroidCast)
                {
                    JsonObject jsonObj = JsonParser.ParseString(sendString);
                    string content = string.Empty;
                    _AirSocket.SendRemoteSupportCmd(_Device, jsonObj, ref content);
                }
                else
                {
                    // The phone's reply is passed to JsonGetValue.GetContentInExecuteResult for
                    // handling. In the Pid branch below, the reply is ignored.
                    string strResult = _AirSocket.GetDataFromPhone(_Device, sendString);
                    JsonGetValue.GetContentInExecuteResult(strResult, _Device, true);
                }
            }
            else
            {
                Dictionary<object, object> dic = new Dictionary<object, object>();
                dic.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(29394), 1);
                dic.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(85964), e.Pid);
                if (e.SignalBody != null)
                {
                    dic.Add(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(9042), e.SignalBody);
                }
                string sendString = MyJson.ConvertToJsonString(dic, true);

                // Same transport choice as the command path, but the Pid is passed separately to
                // SendRemoteSupportResponse.
                if (Folder.IsAirDroidCast)
                {
                    JsonObject jsonObj = JsonParser.ParseString(sendString);
                    _AirSocket.SendRemoteSupportResponse(_Device, jsonObj, e.Pid);
                }
                else
                {
                    _AirSocket.GetDataFromPhone(_Device, sendString);
                }
            }
        }
        #endregion

        #region 处理鼠标的移动等等操作
        /// <summary>
        /// Takes mouse positions in form coordinates, turns them into coordinates relative to
        /// MyVirtualDesktop.DisplayRect, throttles them, logs them in blue and sends them to the
        /// peer by share code.
        /// </summary>
        public void OnMouseCallback(object sender, MouseEventArgs e)
        {
            //
            // 这个功能是监控鼠标的位置，以便响应手机的缩屏放大
            //
            // 先判断是否在屏幕 (区域内 ---- 进出的事件)
            bool bInsideBox = MyVirtualDesktop.DisplayRect.Contains(e.Location);
            // Returns only while the pointer stays outside. A move from inside to outside passes
            // once, so the device learns the pointer has left.
            if (!bInsideBox && bInsideBox == _MouseInsideBox)
            {
                return;
            }
            _MouseInsideBox = bInsideBox;
            // Makes the position relative to the display rectangle. With DisplayRect at (100,50)
            // and the mouse at (130,80), the result is (30,30). Positions outside the box can
            // become negative.
            Point location = new Point(
                e.Location.X - MyVirtualDesktop.DisplayRect.X,
                e.Location.Y - MyVirtualDesktop.DisplayRect.Y);

            DateTime dt = DateTime.Now;
            TimeSpan vv = dt.Subtract(_PrevTime);
            // Events less than 10 ms after the last sent one are dropped. _MouseInsideBox was
            // already updated above, so a dropped exit event is not sent later.
            if (vv.TotalMilliseconds < 10.0)
            {
                return;
            }
            _PrevTime = DateTime.Now;

            // Every sent position is also written to the log queue, so fast mouse movement adds
            // many log lines.
            this.OnPrintLog(string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(160388), location.ToString()), Color.Blue);

            // 发送数据给手机
            MyPeerTalk.SendDataByShareCode(this._ShareCode, ptFrameType.MouseInfo, location);
        }
        #endregion
    }
}
