using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using quameVik.CoreModule;

namespace quameVik.Android
{
    /// <summary>
    /// The layout of the mirror window (its controls are declared in frmVNC.cs) and the members
    /// that the viewer part (frmVNC.Viewer), the sharer part (frmVNC.Sharer) and the handlers
    /// (frmVNC.Handlers) share.
    /// </summary>
    public partial class frmVNC
    {
        /// <summary>StartConnect runs once per window.</summary>
        private bool _CanStartConnect = true;
        /// <summary>Flips with each press of the screen switch.</summary>
        private bool _IsScreenSwitched;

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.debugBox = new RichTextBox();
            this.picScreen = new skPictureBox();
            this.panel1 = new Panel();
            this.txtInput = new TextBox();
            this.txtText = new TextBox();
            this.comboBox1 = new ComboBox();
            this.contextMenuStrip1 = new ContextMenuStrip(this.components);
            this.contextMenuStrip2 = new ContextMenuStrip(this.components);
            this.contextMenuStrip3 = new ContextMenuStrip(this.components);
            this.contextMenuStrip4 = new ContextMenuStrip(this.components);
            this.SuspendLayout();

            // The tool bar: one button per action, in the order of the handlers.
            var buttons = new List<KeyValuePair<Button, EventHandler>>
            {
                Tool(ref button1, "Control", btnControl_Click),
                Tool(ref button2, "Quality", btnQuality_Click),
                Tool(ref button3, "Pause", btnPause_Click),
                Tool(ref button4, "Microphone", btnMuteMicrophone_Click),
                Tool(ref button5, "Video", btnStopVideo_Click),
                Tool(ref button6, "Display", cmbDisplayScreen_Click),
                Tool(ref button7, "Sound", btnMute_Click),
                Tool(ref button8, "Capture", btnCapture_Click),
                Tool(ref button9, "Home", btnSystemSetting_Click),
                Tool(ref button10, "Back", btnNotification_Click),
                Tool(ref button11, "FPS", btnFPS_Click),
                Tool(ref button12, "Tasks", btnTaskList_Click),
                Tool(ref button13, "Mouse", btnSetMouse_Click),
                Tool(ref button14, "Size", btnSetScreenSize_Click),
                Tool(ref button15, "Print", btnPrint_Click),
                Tool(ref button16, "Screen", btnScreenSwitch_Click),
                Tool(ref button17, "Logs", btnFile_Click),
                Tool(ref button18, "Start", Start_Click),
                Tool(ref button19, "Stop", Stop_Click),
                Tool(ref button20, "Export", BtnExport_Click),
                Tool(ref button21, "Ctrl+Alt+Del", toolStripButton2_Click),
                Tool(ref button22, "Win+R", toolStripButton3_Click),
                Tool(ref button23, "Stream", btn_TestDynamicStream_Click),
                Tool(ref button24, "Stream pause", btn_pauseDynamicStream_Click),
                Tool(ref button25, "Stream resume", btn_resumeDynamicStream_Click),
                Tool(ref button26, "Stream stop", btn_StopDynamicStream_Click),
                Tool(ref button27, "Stream 1", btn_DynamicStreamExtra1_Click),
                Tool(ref button28, "Stream 2", btn_DynamicStreamExtra2_Click),
                Tool(ref button29, "Wallpaper", btn_ClickWallpaper_Click),
                Tool(ref button30, "Wallpaper off", btnCloseWallpaper_Click),
                Tool(ref button31, "Set quality", btnSetQuality_Click),
                Tool(ref button32, "Switch device", btnSwitchDevice_Click),
                Tool(ref button33, "Clear log", ClearLog_Click),
                Tool(ref button34, "Log folder", OpenLogFolder_Click),
            };
            this.checkBox1 = new CheckBox { Text = "Show mouse", AutoSize = true };
            this.checkBox2 = new CheckBox { Text = "Log", AutoSize = true };
            this.checkBox3 = new CheckBox { Text = "Source size", AutoSize = true };
            this.checkBox4 = new CheckBox { Text = "Filter", AutoSize = true };
            this.checkBox2.CheckedChanged += cbMirrorState_CheckedChanged;
            this.checkBox4.CheckedChanged += CheckFilter_Click;
            this.comboBox1.DropDownStyle = ComboBoxStyle.DropDownList;
            this.comboBox1.Items.AddRange(Enum.GetNames(typeof(RTCQualityType)));

            FlowLayoutPanel bar = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true };
            foreach (var pair in buttons)
            {
                pair.Key.Click += pair.Value;
                bar.Controls.Add(pair.Key);
            }
            bar.Controls.AddRange(new Control[] { this.checkBox1, this.checkBox2, this.checkBox3, this.checkBox4, this.comboBox1, this.txtText });
            this.panel1.Controls.Add(bar);
            this.panel1.Dock = DockStyle.Top;
            this.panel1.Height = 96;

            this.debugBox.Dock = DockStyle.Right;
            this.debugBox.Width = 360;
            this.debugBox.ReadOnly = true;
            this.picScreen.Dock = DockStyle.Fill;
            this.txtInput.Location = new Point(0, 0);
            this.txtInput.Size = new Size(1, 1);

            this.ClientSize = new Size(1280, 800);
            this.Controls.Add(this.picScreen);
            this.Controls.Add(this.debugBox);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.txtInput);
            this.Load += this.Form1_Load;
            this.ResumeLayout(false);
        }

        private static KeyValuePair<Button, EventHandler> Tool(ref Button button, string text, EventHandler handler)
        {
            button = new Button { Text = text, AutoSize = true };
            return new KeyValuePair<Button, EventHandler>(button, handler);
        }

        private void SetOEMInfo()
        {
            this.Text = _Device != null ? string.Format("{0} - {1}", _Device.DisplayName, _Mode) : _Mode.ToString();
        }

        public void OnPrintLog(string strMsg)
        {
            OnPrintLog(strMsg, Color.Black);
        }

        private void OnLog(object sender, LogEventArgs e)
        {
            OnPrintLog(e.Msg, e.MsgColor);
        }

        private string[] GetFiles(string strFolder)
        {
            return Directory.Exists(strFolder) ? Directory.GetFiles(strFolder) : new string[0];
        }

        #region Session
        /// <summary>Shares this PC's screen (frmVNC.Sharer) on a worker thread.</summary>
        private void StartScreenShare(bool blnForce)
        {
            ThreadPool.QueueUserWorkItem(ConnectAsync, blnForce);
        }

        /// <summary>Views the device's screen (frmVNC.Viewer) on a worker thread.</summary>
        private void ConnectDevice(AirDevice dev)
        {
            ThreadPool.QueueUserWorkItem(StartWebRTCVNC, dev);
        }

        private void StopRTC(bool blnRemove)
        {
            MqttRTCClient client = _Client;
            if (client != null)
            {
                client.Stop(false);
                if (blnRemove)
                    MyRTC.RemoveClient(client);
            }
            UpdateState(false);
        }

        private void RestartVNCThread(object objForce)
        {
            StopRTC(false);
            StartWebRTCVNC(_Device);
        }

        /// <summary>The viewer over the device's own websocket; 0 when it was opened.</summary>
        private int StartWebSocketVNC()
        {
            AirDeviceWebSocket.OpenWebSocket(_Device, true);
            return 0;
        }

        /// <summary>Reconnects the MQTT server of the device's mirror settings, or the default one.</summary>
        private bool FReconnectMqtt()
        {
            return _Client.OpenMqttAsync(AirSetting.GetServerSetting(_Device.AirMirror.MQTTAddress, "url_mqtt"), true).Result;
        }

        private bool RestartWebRTCMqtt()
        {
            return _Client.OpenMqttAsync(_Device.AirMirror.MQTTAddress, true).Result;
        }

        private void AcceptAddonRequest()
        {
            string strPid;
            _AirSocket.Send(_Device, "addon_request", "accept", out strPid);
        }

        private void SetFileTransferEnabled(bool blnEnabled)
        {
            this.AllowDrop = blnEnabled;
        }

        private void SetControlState(bool blnEnabled)
        {
            _IsInputMode = blnEnabled;
            txtInput.Enabled = blnEnabled;
        }

        private bool IsClipboardSyncEnabled()
        {
            return _Client != null && _Client.IsStarted;
        }
        #endregion

        #region Client events
        private void OnClientState(object sender, RTCEventArgs e)
        {
            OnPrintLog(string.Format("{0} {1}", e.Step, e.ErrMsg), Color.Gray);
            if (e.Step == RTCStep.Stop)
                UpdateState(false);
        }

        private void OnClientSignal(object sender, RTCEventArgs e)
        {
            if (e.Step == RTCStep.PeerConnectionState && _Client != null && _Client.HasICEConnected)
                UpdateState(true);
        }

        private void OnClientError(object sender, RTCEventArgs e)
        {
            OnPrintLog(string.Format("Error: {0} {1} {2}", e.Step, e.ErrType, e.ErrMsg), Color.Red);
            UpdateState(false);
        }

        private void OnClientVideoData(object sender, RTCEventArgs e)
        {
            if (e.Image == null)
                return;
            if (InvokeRequired)
            {
                BeginInvoke(new EventHandler<RTCEventArgs>(OnClientVideoData), sender, e);
                return;
            }
            Image old = picScreen.Image;
            picScreen.Image = e.Image;
            if (old != null && old != e.Image)
                old.Dispose();
        }

        private void OnClientData(object sender, RTCDataArgs e)
        {
            OnPrintLog(string.Format("data channel: {0} bytes", e.Data != null ? e.Data.Length : 0), Color.Gray);
        }

        private void OnVideoResize(object sender, EventArgs e)
        {
            picScreen.Invalidate();
        }

        private void CheckFilter_Click(object sender, EventArgs e)
        {
            ResizeLayout();
        }
        #endregion

        #region Keys and screen size
        private void SendReservedKeyInfos(Keys key, EventKeyboard type)
        {
            if (_Device != null && _Device.MobileData != null)
                _Device.MobileData.SendKeyboard(type, new scEventKeyArgs { KeyCode = key, KeyData = key, KeyValue = (int)key });
        }

        private void SetFunctionKey(Keys key, bool blnCtrl, bool blnAlt, bool blnShift, bool blnWin)
        {
            Keys modifiers = (blnCtrl ? Keys.Control : Keys.None) | (blnAlt ? Keys.Alt : Keys.None) | (blnShift ? Keys.Shift : Keys.None) | (blnWin ? Keys.LWin : Keys.None);
            if (_Device != null && _Device.MobileData != null)
                _Device.MobileData.SendKeyboard(EventKeyboard.KeyDownAndUp, new scEventKeyArgs { KeyCode = key, KeyData = key | modifiers, Modifiers = modifiers, Control = blnCtrl, Alt = blnAlt, Shift = blnShift, KeyValue = (int)key });
        }

        /// <summary>Streams the screen at the size of its source.</summary>
        private void SourceSize()
        {
            if (_Client != null)
                _Client.SetFrame(_Client.Fps, _Client.Quality, _Client.DeviceSize.Width, _Client.DeviceSize.Height);
        }

        /// <summary>Streams the screen at the size of this window.</summary>
        private void SuitSize()
        {
            if (_Client != null)
                _Client.SetFrame(_Client.Fps, _Client.Quality, picScreen.Width, picScreen.Height);
        }

        private void StartDynamicStream() { if (_Client != null) _Client.StartShare(true, _Mode); }
        private void PauseDynamicStream() { if (_Client != null) _Client.PauseVideo(); }
        private void ResumeDynamicStream() { if (_Client != null) _Client.ResumeVideo(); }
        private void StopDynamicStream() { if (_Client != null) _Client.Stop(true); }
        private void DynamicStreamExtra1() { if (_Client != null) _Client.SetFrameAsHD(); }
        private void DynamicStreamExtra2() { if (_Client != null) _Client.SetResolution(); }
        #endregion
    }
}
