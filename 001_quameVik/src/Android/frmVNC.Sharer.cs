/*
 * Starts and runs the sharing side of a screen session between this PC and an Android device found
 * by share code, inside a Windows form. ConnectAsync looks up the device, checks its versions,
 * links the session, waits for the device's MQTT credentials, and then configures and starts the
 * RTC client held in _Client. UpdateState, SetQuality and SetFps later act on that same client.
 * The form overrides tie layout, the clipboard and shutdown to the session: OnShown starts it,
 * WndProc forwards clipboard changes, and OnClosing unhooks callbacks and stops the client.
 * _Device, _Client and _Statistics are the shared state these members read and replace.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using quameVik.CoreModule;

namespace quameVik.Android
{
    public partial class frmVNC : Form
    {
        #region Startup
        /// <summary>
        /// The object parameter is not read; the signature fits thread-start and thread-pool
        /// callbacks. The MQTT wait below sleeps for up to about 15 seconds, so this method blocks
        /// whichever thread runs it. Every early return leaves flag false, so the finally block
        /// reports a zero frame rate for that attempt.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        /// <summary>
        /// 查询设备，检测版本，认证
        /// </summary>
        void ConnectAsync(object a)
        {
            bool flag = false;
            try
            {
                var device = AirDevice.LocalDevice;
                // Statistics start out tied to the local device. Once the lookup succeeds, their
                // Device is replaced by the remote record.
                _Statistics = RTCStatistics.ResetStatistics(device, device.share_code, true, MqttFeatureType.None, true);

                if (MyVirtualDesktop.UseVirtualScreen)
                {
                    // Display bounds are loaded and mouse tracking is started before any network
                    // work, so both happen even when the lookup later fails.
                    MyVirtualDesktop.LoadDisplayRect(true);
                    InputSender.StartTrackMouse(OnMouseCallback);
                }

                // Dashes are stripped before the lookup, the stored share code and the history
                // entry. For example, "123-456-789" becomes "123456789".
                var sharecode = this._ShareCode.Replace("-", "");

                this.OnPrintLog($"启动桌面投屏({sharecode})...", Color.Black);

                var result = this._AirSocket.GetDeviceBySharecode(sharecode);

                if (!result.Result)
                {
                    // 查询设备出错
                    this.OnPrintLog($"启动桌面投屏,查询设备信息出错({result.Code} - {result.Message})...", Color.Red);
                    return;
                }

                this.OnPrintLog($"投屏设备信息({result.Code} - {result.Message})...", Color.Blue);

                // Value is cast without a type check, so the lookup must return an AirDevice
                // whenever Result is true.
                var _device = (AirDevice)result.Value;
                _Statistics.Device = _device;
                this._Device = _device;
                // The remote record is marked as source, set to virtual-display WebRTC mirroring,
                // and has its connect message ID cleared before the checks below read it.
                _device.share_code = sharecode;
                _device.IsSource = true;
                _device.AirMirror.MirrorRootMod = AirMirrorMode.VirtualDisplay;
                _device.AirMirror.IsWebRTC = true;
                _device.AirMirror.IsVDSStopped = false;
                _device.ConnectMsgID = string.Empty;

                if(!AirHelper.CheckVNCMinAndroidVersion(this._Device))
                {
                    // Android版本过低
                    this.OnPrintLog($"设备版本不符合要求，请先升级android到7.0以上版本.", Color.Red);
                    return;
                }

                // This check returns true when an upgrade is needed, which is the reverse sense of
                // the minimum-version check above.
                if(AirHelper.CheckUpdateAirDroidVersion(this._Device))
                {
                    // 需要升级
                    this.OnPrintLog($"设备版本不符合要求，请先升级AirDroid到6.9以上版本.", Color.Red);
                    return;
                }

                // These four fields are emptied so that the wait loop below ends only when fresh
                // values arrive for this attempt, not values kept from an earlier one.
                _device.AirMirror.MQTTAddress = string.Empty;
                _device.AirMirror.MQTTSourceClientID = string.Empty;
                _device.AirMirror.MQTTSourceUserName = string.Empty;
                _device.AirMirror.MQTTSourcePassword = string.Empty;

                this.OnPrintLog($"投屏设备信息({_device.device_name} - {_device.model})...", Color.Black);

                // The client and its event subscriptions are created only once. A later call
                // reuses the same client with the same handlers and only overwrites the properties
                // set below.
                if (this._Client == null)
                {
                    this._Client = MyRTC.GetClient(MqttDeviceType.Cast_Win, (MqttFeatureType)_device.AirMirror.MirrorRootMod, RTCMode.ScreenShare, this._AirSocket.DeviceID, _device.device_id);
                    this._Client.StateChanged += OnClientState;
                    this._Client.VideoCallback += OnClientVideoData;
                    this._Client.ErrorCallback += OnClientError;
                    this._Client.SignalCallback += OnClientSignal;
                    this._Client.DataCallback += OnClientData;
                    this._Client.PrintLog += OnLog;
                }

                this._Device.WebRTC = this._Client;
                this._Client.DeviceType = MqttDeviceType.Cast_Win;
                this._Client.FeatureType = MqttFeatureType.VirtualDisplay;
                this._Client.DeviceKey = RTCStatistics.GetKey(_device, "");
                this._Client.ShareCode = device.share_code;
                this._Client.TargetDevice = _device;
                this._Client.TargetID = device.IsPC ? device.unique_id : device.TargetID;
                this._Client.ClientID = _device.device_id;
                this._Client.TargetDevice.AirMirror.IsWebRTC = true;
                this._Client.AutoCreateStreamingKey = false;
                // StreamingKey comes from the remote SessionID with AutoCreateStreamingKey off,
                // and the same session ID is copied onto the local device so both records agree.
                this._Client.StreamingKey = _device.SessionID;
                device.AirMirror.SessionID = _device.SessionID;

                if (!this._AirSocket.LinkVnc(_device))
                {
                    // A refused link is reported as a manual-auth refusal when HasRejectManualAuth
                    // is InUsed. Otherwise it is reported as a login-check error.
                    AirErrorCode ret = this._Device.HasRejectManualAuth == AirManualAuthState.InUsed ? AirErrorCode.VNC_MANUAL_AUTH_CHECK_REFUSED : AirErrorCode.VNC_CONFIRM_CHECK_LOGIN_ERROR;
                    this.AirServerException(ret);
                    return;
                }

                this.OnPrintLog($"发起桌面投屏请求({_device.device_name} - {_device.model})...", Color.Blue);

                string title = _device.device_name;

                if(string.IsNullOrEmpty(title))
                {
                    title = _device.model;
                }

                // The history entry is saved before the plugin and maximum-version checks, so a
                // code that later fails those checks still appears in the history. The title falls
                // back to the model when the device name is null or empty.
                AirSetting.AddPCCastShareCode(new AirRemoteSupportHistory(GetShareCodeString(sharecode), title, ""));


                if (this._Device.AirMirror.HasSupportAddon)
                {
                    // 需要安装webrtc插件
                    AirCmdResult installResult = this._AirSocket.HasInstallPlugin(this._Device);

                    // Only the Upgrade flag of the plugin check stops startup; any other result
                    // continues.
                    if (installResult.Upgrade)
                    {
                        this.OnPrintLog($"安卓端VNC服务未安装, 建议先升级AirDroid到6.7以上版本，再安装相应插件, 响应超时后退出.", Color.Red);
                        return;
                    }
                }

                if (AirHelper.CheckVNCMaxAndroidVersion(this._Device))
                {
                    // 版本过高
                    this.OnPrintLog($"设备版本不符合要求，请升级android到12以下版本.", Color.Red);
                    return;
                }

                // Storing the device in SOSDevices under device_id replaces any earlier record
                // with the same ID.
                this._AirSocket.User.SOSDevices[_device.device_id] = _device;

                // x counts seconds while interval is in milliseconds. Each pass sleeps 50 ms and
                // adds 0.05, so the loop gives up once x exceeds 15, after about 300 sleeps or
                // roughly 15 seconds. It ends as soon as all four MQTT fields are non-empty.
                double x = 0d, interval = 50, timeSpanSeconds = 15;
                this.OnPrintLog($"等待Android端设备登录mqtt服务器...", Color.Black);
                while (string.IsNullOrEmpty(_device.AirMirror.MQTTAddress)
                    || string.IsNullOrEmpty(_device.AirMirror.MQTTSourceClientID)
                    || string.IsNullOrEmpty(_device.AirMirror.MQTTSourceUserName)
                    || string.IsNullOrEmpty(_device.AirMirror.MQTTSourcePassword))
                {
                    if (x > timeSpanSeconds)
                    {
                        this.OnPrintLog($"等待进程响应超时({timeSpanSeconds}秒), 请重试..", Color.Red);
                        return;
                    }

                    Thread.Sleep((int)interval);
                    x += interval / 1000;
                }

                // The wss signalling hookup is taken off before it is added on every call that
                // reaches here, so a reused client sends each signal once.
                if (_device.IsUseWssSignalType)
                {
                    // wss交换信令
                    this._Client.SignalType = RTCSignalType.wss;
                    this._Client.WebSocketSignalSend -= OnRTC_WebSocketSignal_Send;
                    this._Client.WebSocketSignalSend += OnRTC_WebSocketSignal_Send;
                }

                // These MQTT values are the ones the wait loop has just confirmed as non-empty.
                this._Client.MqttClientID = _device.AirMirror.MQTTSourceClientID;
                this._Client.MqttUrl = _device.AirMirror.MQTTAddress;
                this._Client.MqttUserName = _device.AirMirror.MQTTSourceUserName;
                this._Client.MqttPassword = _device.AirMirror.MQTTSourcePassword;

                // webrtc连接
                this._Client.Turn.ListUrls.Clear();
                this._Client.Turn.ListUrls.AddRange(_device.AirMirror.TurnURIs);
                this._Client.Turn.UserName = _device.AirMirror.TurnUserName;
                this._Client.Turn.Password = _device.AirMirror.TurnPassword;
                this._Client.Key = _device.AirMirror.WebRTCAESKeyString;
                this._Client.IV = string.Empty;

                this._Client.IsOpenLocalLocalVideo = IsShowLocalVideo;

                // 虚拟显示器
                if (MyVirtualDesktop.UseVirtualScreen && MyVirtualDesktop.DisplayID > 0)
                {
                    // A virtual display is targeted only when it is enabled and its ID is
                    // positive. Otherwise the stored first-screen index is used.
                    this._Client.ScreenID = MyVirtualDesktop.DisplayID;
                }
                else
                {
                    this._Client.ScreenIndex = AirSetting.FirstScreen;
                }

                this.OnPrintLog($"发送webrtc连接参数给安卓端...", Color.Black);
                // StartShare is the last client call. MyReset records the device's unique_id, and
                // flag is set only after StartShare returns, so a throw from it still counts as a
                // failed attempt.
                this._Client.StartShare(true, RTCMode.ScreenShare);

                MyReset.Set(_device.unique_id, "已成功发送投屏请求");
                flag = true;
            }
            catch (Exception ex)
            {
                this.OnPrintLog(ex.ToString(), Color.Red);
            }
            finally
            {
                // This runs for validation failures, the auth refusal, the MQTT timeout and
                // exceptions alike. _Statistics is set at the top of the try, so an exception
                // thrown before that assignment reaches here with whatever value it held before.
                if (!flag)
                {
                    this._Statistics.ReportFpsCollection(0L);
                }
            }
        }

        /// <summary>
        /// 设置质量
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetQuality(int qulity)
        {
            if (this._Client == null)
            {
                return;
            }

            if (Folder.IsAirDroidBusiness)
            {
                this._Client.SetFrame(AirSetting.StreamingFPS, (RTCQuality)qulity, 0, 0, RTCQualityType.Default);
            }
            else
            {
                this._Client.SetOptions(0, 0, 0, 0, qulity, true, RTCQualityType.Default, RTCScreenState.None);
            }
        }

        /// <summary>
        /// 设置帧率
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetFps(int fps)
        {
            if (this._Client == null)
            {
                return;
            }

            if (this._Client.IsSource)
            {
                this._Client.SetOptions(fps, 0, 0, 0, 0, true, RTCQualityType.Default, RTCScreenState.None);
            }
            else
            {
                this._Client.SetFrame(fps, (RTCQuality)AirSetting.StreamingQuality, 0, 0, RTCQualityType.Default);
            }
        }


        [MethodImpl(MethodImplOptions.NoInlining)]
        /// <summary>
        /// 转换按键
        /// </summary>
        EventButton onButton(int a)
        {
            EventButton _mb = EventButton.Left;
            switch (a)
            {
                case 0:
                    _mb = EventButton.Left;
                    break;

                case 1:
                    _mb = EventButton.Right;
                    break;

                case 2:
                    _mb = EventButton.Middle;
                    break;
            }

            return _mb;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        /// <summary>
        /// 转换鼠标事件
        /// </summary>
        EventTouch onMouseType(int a)
        {
            EventTouch ret = EventTouch.TouchUp;
            skMouseType type = (skMouseType)a;
            switch (type)
            {
                case skMouseType.SK_MOUSE_DOWN:
                    ret = EventTouch.TouchDown;
                    break;

                case skMouseType.SK_MOUSE_MOVE:
                    ret = EventTouch.TouchMove;
                    break;

                case skMouseType.SK_MOUSE_UP:
                    ret = EventTouch.TouchUp;
                    break;

                case skMouseType.SK_MOUSE_WHELL:
                    ret = EventTouch.Wheel;
                    break;
            }
            return ret;
        }

        #endregion Startup

        #region Operation

        [MethodImpl(MethodImplOptions.NoInlining)]
        /// <summary>
        /// 界面状态
        /// </summary>
        void UpdateState(bool isRun = true)
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new Action<bool>(UpdateState), isRun);
                return;
            }

            if (isRun)
            {
                // 开始
                OnPrintLog("启动投屏成功.", Color.Blue);
            }

            // All six flags are false when _Client is null, so with no client the role-dependent
            // buttons take the viewer settings.
            bool isSource = this._Client != null && this._Client.IsSource;
            bool isPause = this._Client != null && this._Client.IsPause;
            bool isPauseVideo = this._Client != null && this._Client.IsPauseVideo;
            bool isPauseAudio = this._Client != null && this._Client.IsPauseAudio;
            bool isPauseMicrophone = this._Client != null && this._Client.IsPauseMicrophone;
            bool isPC = this._Client != null && this._Device.device_type.IsPC();

            // A source enables three extra controls with the running state. A viewer gets only
            // button6, and only when the remote device is a PC.
            if (isSource)
            {
                // 发送端
                this.button2.Enabled = isRun;
                this.button6.Enabled = isRun;
                this.button9.Enabled = isRun;
            }
            else
            {
                // 连接端
                this.button6.Enabled = isPC && isRun;
            }

            // The pause buttons are split by role: button3 serves a source and button5 serves a
            // viewer. Each label switches between pause and resume wording according to the
            // current pause state.
            this.button3.Enabled = isSource;
            this.button5.Enabled = !isSource;

            this.button7.Enabled = isRun;
            this.button4.Enabled = isRun;

            this.button3.Text = !isPause ? "暂停" : "继续";
            this.button5.Text = !isPauseVideo ? "暂停视频" : "继续视频";
            this.button7.Text = !isPauseAudio ? "暂停音频" : "继续音频";
            this.button4.Text = !isPauseMicrophone ? "暂停麦克风" : "继续麦克风";

            this.button16.Enabled = isRun;
            this.button8.Enabled = isRun;
            this.button15.Enabled = isRun;
            this.button10.Enabled = isRun;
            this.button12.Enabled = isRun;
            this.comboBox1.Enabled = isRun;

            this.button13.Enabled = isPC && isRun;
            this.button14.Enabled = isPC && isRun;
            this.checkBox1.Enabled = isPC && isRun;

            // In business builds, button1 depends on the device type string containing the Studio,
            // Class or StudioAll marker, not on isRun. Without a device, the type string stays
            // empty.
            if (Folder.IsAirDroidBusiness)
            {
                string _unit = string.Empty;
                if (this._Device != null)
                {
                    _unit = this._Device.device_type.ToString();
                }
                this.button1.Enabled = _unit.Contains(AirUnitConstant.Studio) || _unit.Contains(AirUnitConstant.Class) || _unit.Contains(AirUnitConstant.StudioAll);

                this.SetFileTransferEnabled(isRun);
                // For SOS devices button2 keeps the value set above, and the hint is shown only
                // on start and only for units other than StudioAll.
                if (this._Device != null && this._Device.IsSOS)
                {
                    if (isRun)
                    {
                        // 完成后提示
                        if (!_unit.Contains(AirUnitConstant.StudioAll))
                        {
                            skSplashBoxNew.Show("点击这里查看被求助端的画面", this, 3d, -1);
                        }
                    }
                }
                else
                {
                    this.button2.Enabled = isRun;
                }
            }
            else
            {
                this.button1.Enabled = isRun;
            }

            this.button11.Enabled = isRun;
        }
        #endregion Operation

        #region Event
        /// <summary>
        /// _CanStartConnect is cleared before any work, so only the first call after it is set goes
        /// any further. The filter check runs whether or not the WebView branch is taken.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void StartConnect()
        {
            if (!this._CanStartConnect)
            {
                return;
            }

            this._CanStartConnect = false;
            CheckFilter_Click(null, EventArgs.Empty);

            // WebView方式
            if (this._Device != null && !string.IsNullOrEmpty(this._Device.share_code) && IsWebView)
            {
                // This branch runs only in WebView mode with a device whose share code is
                // non-empty. It builds the launch parameters, logs the resulting URL and hides
                // picScreen.
                AirUser _user = AirSocket.Instance.User;
                string surl = AirMirrorConfig.RS_PCCast_UrlMissed;
                Dictionary<object, object> urlParam = new Dictionary<object, object>();
                urlParam.Add("from_account", UserBase.CreateJQ(_user.Jwt.RsJwtInfo.utoken, _user.ID, AirSetting.RS_PC_MODE_TYPE));
                urlParam.Add("name", !MyLog.IsTestMode ? "CastWeb" : "CastWebTest");
                urlParam.Add("account", _user.ID);
                // Both single dashes and the double long-dash sequence are removed from the share
                // code.
                urlParam.Add("share_code", this._Device.share_code.Replace("-", "").Replace("——", ""));
                urlParam.Add("device_type", AirSetting.RS_PC_DEVICE_TYPE);
                urlParam.Add("device_name", Common.GetComputerName());
                urlParam.Add("unique_id", MyApp.Current.unique_id);
                urlParam.Add("deviceid", _user.DeviceID);
                urlParam.Add("language", LanguageInterface.Instance().CurrentLanguage.LangName);
                urlParam.Add("client_node", "");
                urlParam.Add("client_addr", "");
                urlParam.Add("system_name", OSHelper.OSName);
                urlParam.Add("system_version", OSHelper.OSVersion.ToString());
                urlParam.Add("soft_version", Common.GetSoftVersionInt());
                urlParam.Add("device_ip", Common.GetIPAddress());
                urlParam.Add("file_server_port", AirSetting.GetServerSetting("30001", "file_server_port"));
                urlParam.Add("support_private_chat_helper", 0);
                urlParam.Add("support_ar", ClassExtend.ToIntString(this._Device.SupportAR == ARSupportState.Support));

                urlParam.Add("scene", ""); // 发起投屏的场景
                urlParam.Add("nickname", _user.NickName); // 当前用户的昵称
                urlParam.Add("avatar", _user.Avatar); // 当前用户的头像url
                urlParam.Add("email", _user.Account); // 当前用户的email
                urlParam.Add("cuny", _user.Country); // 当前用户的国家
                urlParam.Add("remote_type", AirSetting.RS_PC_MODE_TYPE); // 远程类型

                // from_account is overwritten with a mask just before logging, so the logged URL
                // does not carry the value built from the user token.
                urlParam["from_account"] = "***";
                MyLog.Log(ServerTool.CreateUrl(surl, urlParam), "", true);
                this.picScreen.Visible = false;
                return;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);

            // In WebView mode nothing starts automatically here. Otherwise the window either
            // resizes, when _IsLogMode is set, or starts the session at once.
            if (!IsWebView)
            {
                // 非WebView方式投屏
                if (this._IsLogMode)
                {
                    ResizeLayout();
                }
                else
                {
                    Start_Click(null, EventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Callbacks are unhooked before the session is torn down, so timer and log events stop
        /// reaching this form while RemoveVNC and StopRTC run. Any exception is swallowed, which
        /// skips the remaining steps but lets closing continue.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            try
            {
                this._TimerLog.Stop();
                this._TimerLog.Elapsed -= OnTimedEvent;
                MyLog.LogCallback -= OnLogCallback;

                if (this._AirSocket != null)
                {
                    this._AirSocket.CallBack -= AirDevice_Pair_AirDeviceLogEvent;
                }

                RemoveVNC(this._Device, this._ShareCode);
                this.StopRTC(true);

                // Removes this window's clipboard listener registration, after which WndProc no
                // longer receives clipboard update messages for it.
                InputSender.RemoveClipboardFormatListener(this.Handle);
            }
            catch { }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void WndProc(ref Message m)
        {
            // The base handler runs first, and the clipboard is then sent only when sync is
            // enabled.
            base.WndProc(ref m);
            // WM_CLIPBOARDUPDATE
            if (m.Msg == 0x031D && IsClipboardSyncEnabled())
            {
                // 通知剪贴板有新内容
                RsClient.SendClipboardData(this._Client, this);
            }
        }

        #region Controller

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            ResizeLayout();
        }

        /// <summary>
        /// 放大缩小
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        void ResizeLayout()
        {
            // Layout is skipped while the form is hidden or before debugBox exists. Minimised
            // windows match neither branch below and are left unchanged.
            if (!this.Visible || debugBox == null)
            {
                return;
            }

            if (this.WindowState == FormWindowState.Maximized)
            {
                if (!IsWebView)
                {
                    if (this._IsLogMode)
                    {
                        // When _IsLogMode is set, the log panel stretches over the space of
                        // picScreen, which is then hidden.
                        this.debugBox.Size = new Size(picScreen.Right - debugBox.Left, debugBox.Height);
                        this.debugBox.BringToFront();

                        this.picScreen.Visible = false;
                    }
                    else if (this._IsLogShow)
                    {
                        // When maximised, picScreen is stretched left to debugBox's left edge and
                        // brought to the front, covering the log panel. For example, with
                        // debugBox.Left at 10 and picScreen.Right at 1000, it moves to x=10 and
                        // becomes 990 wide.
                        this.picScreen.Size = new Size(picScreen.Right - debugBox.Left, picScreen.Height);
                        this.picScreen.Location = new Point(debugBox.Left, picScreen.Top);
                        this.picScreen.BringToFront();
                    }
                }

                // The video is re-fitted after every maximised or normal resize, including in
                // WebView mode.
                OnVideoResize(null, EventArgs.Empty);
            }
            else if (WindowState == FormWindowState.Normal)
            {
                if (!IsWebView)
                {
                    if (this._IsLogMode)
                    {
                        this.debugBox.Size = new Size(this.picScreen.Right - this.debugBox.Left, this.debugBox.Height);
                        this.debugBox.BringToFront();

                        this.picScreen.Visible = false;
                    }
                    else if (this._IsLogShow)
                    {
                        // In the normal state a 5-pixel gap is kept between the two panels. For
                        // example, with debugBox.Right at 400 and picScreen.Right at 1000, the
                        // panel moves to x=405 and becomes 595 wide.
                        this.picScreen.Size = new Size(this.picScreen.Right -this. debugBox.Right - 5, this.picScreen.Height);
                        this.picScreen.Location = new Point(debugBox.Right + 5, picScreen.Top);
                        this.picScreen.BringToFront();
                    }
                }

                OnVideoResize(null, EventArgs.Empty);
            }
        }
        #endregion Controller

        #region Menu

        [MethodImpl(MethodImplOptions.NoInlining)]
        void ClearLog_Click(object a, EventArgs b)
        {
            this.debugBox.Clear();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        void Start_Click(object a, EventArgs b)
        {
            // In ScreenShare mode the local screen share starts. Any other mode connects to
            // _Device instead.
            if (_Mode == RTCMode.ScreenShare)
            {
                StartScreenShare(true);
            }
            else
            {
                ConnectDevice(this._Device);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        void Stop_Click(object a, EventArgs b)
        {
            StopRTC(true);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        void OpenLogFolder_Click(object a, EventArgs b)
        {
            Common.OpenExplorer(Folder.LogFolder);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        void ClearLogFolder_Click(object a, EventArgs b)
        {
            // Clears both the log and exception folders, not only the log folder that the open
            // command shows.
            Folder.ClearFolder(Folder.LogFolder);
            Folder.ClearFolder(Folder.ExceptionFolder);
        }

        /// <summary>
        /// Returns the top-level files of the given folder that were created or last written less
        /// than three days ago. A missing folder gives an empty list. For example, a file created
        /// ten days ago but written yesterday is kept.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        List<string> GetRecentFiles(string a)
        {
            var result = new List<string>();
            if (Directory.Exists(a))
            {
                var list = Directory.GetFiles(a);
                foreach (var item in list)
                {
                    FileInfo f = new FileInfo(item);
                    // The negated OR skips a file only when both its creation time and its
                    // last-write time are three or more days in the past.
                    if (!(DateTime.Now.Subtract(f.CreationTime).TotalDays < 3 || DateTime.Now.Subtract(f.LastWriteTime).TotalDays < 3))
                    {
                        continue;
                    }
                    result.Add(item);
                }
            }
            return result;
        }

        #endregion Menu
        #endregion Event
    }
}
