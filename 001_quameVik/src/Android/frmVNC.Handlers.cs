/*
 * Handles the buttons, menus and check boxes of the mirroring and remote-control form, and turns
 * each click into calls on the current _Device, its MobileData and AirMirror objects, or the
 * streaming _Client. Calls that may block are run through ThreadMgr.Start so the UI thread keeps
 * running, while button captions are changed on the UI thread only after the matching _Client call
 * reports success. Quality and frame-rate choices are written to AirSetting before they are
 * applied, so the menus show them as checked when next opened. Several handlers switch on the
 * Folder business flag and take a different path when it is set.
 */
#region using

using quameVik.Android.AccessibilityFunction;
using quameVik.CoreFoundation;
using quameVik.CoreModule;
using quameVik.Device;
using quameVik.Device.Android;
using NLog;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;

#endregion using

namespace quameVik.Android
{
    public partial class frmVNC : Form
    {
        #region FormName

        /// <summary>
        /// Collects the log and exception files into a temporary folder, packs that folder into an
        /// archive on the desktop named from a localized pattern and the current time, and opens
        /// Explorer on it. Any error in the whole sequence is swallowed, so the user gets no
        /// archive and no message.
        /// </summary>
        void BtnExport_Click(object sender, EventArgs e)
        {
            // Full paths from both folders go into one list; the two folders can contain the same
            // file name.
            List<string> list = new List<string>();
            try
            {
                list.AddRange(GetFiles(Folder.LogFolder));
                list.AddRange(GetFiles(Folder.ExceptionFolder));

                string tempfolder = Folder.GetTempFolder();
                Folder.CheckFolder(tempfolder);

                foreach (string src in list)
                {
                    // File.Copy does not overwrite, so a second file with a name already copied,
                    // or any other failing copy, is skipped here and the loop goes on with the
                    // rest.
                    try
                    {
                        File.Copy(src, Path.Combine(tempfolder, Path.GetFileName(src)));
                    }
                    catch { }
                }

                string destpath = Folder.GetDesktopPath(CommonLanguageKey.Android_VNC_frmVNC_1.LG().FormatWith(DateTime.Now.ToString(CommonLanguageKey.Android_VNC_frmVNC_2.LG())));
                Utility.PackFiles(destpath, tempfolder);
                Common.OpenExplorer(destpath);
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Does nothing when no device is attached.
        /// </summary>
        void btnControl_Click(object sender, EventArgs e)
        {
            if (_Device == null)
            {
                return;
            }

            // Turning control on only sends the request to the device; ControlEnable, the caption
            // and the control state are not changed on this path. Turning it off sends the request
            // and also clears the flag, resets the caption and disables control locally straight
            // away.
            if (!_Device.ControlEnable)
            {
                _Device.MobileData.SetRemoteControlEnable(true);
            }
            else
            {
                _Device.MobileData.SetRemoteControlEnable(false);
                _Device.ControlEnable = false;

                button1.Text = CommonLanguageKey.Android_VNC_frmVNC_3.LG();
                SetControlState(false);
            }
        }

        void btnSystemSetting_Click(object sender, EventArgs e)
        {
            // The system-setting button sends the Homepage key, which GetGestureFromFunctionKey
            // turns into the Home gesture.
            OnSendAccessibilityFunctionKeyClick(MouseFunctionKey.Homepage);
        }

        void btnNotification_Click(object sender, EventArgs e)
        {
            // The notification button sends Esc, which maps to the Back gesture.
            OnSendAccessibilityFunctionKeyClick(MouseFunctionKey.Esc);
        }

        void btnTaskList_Click(object sender, EventArgs e)
        {
            OnSendAccessibilityFunctionKeyClick(MouseFunctionKey.TaskList);
        }

        /// <summary>
        /// SendAccessibilityFunctionKey
        /// </summary>
        /// <param name="key"></param>
        private void OnSendAccessibilityFunctionKeyClick(MouseFunctionKey key)
        {
            // When the business flag is set the key itself is not sent: a background thread only
            // checks that the mobile channel is ready and logs the result. Otherwise the key is
            // mapped and sent on the calling UI thread.
            if (_Device == null) return;

            if (Folder.IsAirDroidBusiness)
            {
                ThreadMgr.Start(delegate
                {
                    if (!_Device.IsMobileChannelReady)
                    {
                        OnPrintLog(CommonLanguageKey.Android_VNC_frmVNC_WarnChannelNotReady.LG());
                        return;
                    }
                    if (_Device.IsAccessibleInit)
                    {
                        OnPrintLog("init Accessibility Success");
                    }
                });
            }
            else {
                _Device.MobileData.SendFunctionKey(_Device, GetGestureFromFunctionKey(key));
            }
        }

        /// <summary>
        /// Local Func
        /// </summary>
        /// <param name="key"></param>
        /// <returns></returns>
        public AccessibilityFunctionKey GetGestureFromFunctionKey(MouseFunctionKey key)
        {
            // Maps a mouse function key to the gesture sent to the device. Some mappings are not
            // one to one: VolumeMute gives Home, VolumeUp and VolumeDown give SwipeUp and
            // SwipeDown, ScreenOn gives Lock, and both TaskList and Full give TaskList. For
            // example, VolumeDown returns SwipeDown.
            switch (key)
            {
                case MouseFunctionKey.Unlock:
                    return AccessibilityFunctionKey.Unlock;

                case MouseFunctionKey.ScreenOff:
                    return AccessibilityFunctionKey.PowerButton;

                case MouseFunctionKey.Esc:
                    return AccessibilityFunctionKey.Back;

                case MouseFunctionKey.Homepage:
                case MouseFunctionKey.VolumeMute:
                    return AccessibilityFunctionKey.Home;

                case MouseFunctionKey.VolumeUp:
                    return AccessibilityFunctionKey.SwipeUp;

                case MouseFunctionKey.VolumeDown:
                    return AccessibilityFunctionKey.SwipeDown;

                case MouseFunctionKey.ScreenOn:
                    return AccessibilityFunctionKey.Lock;

                case MouseFunctionKey.TaskList:
                    return AccessibilityFunctionKey.TaskList;

                case MouseFunctionKey.Full:
                    return AccessibilityFunctionKey.TaskList;
            }
            // Any key without a case gets the default value of AccessibilityFunctionKey, which is
            // the enum member with value zero.
            return default(AccessibilityFunctionKey);
        }

        /// <summary>
        /// SwitchScreen
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnScreenSwitch_Click(object sender, EventArgs e)
        {
            // With the business flag set, only a device whose device_type counts as a PC gets the
            // display-screen menu; any other device type makes the click do nothing.
            if (Folder.IsAirDroidBusiness)
            {
                if (AirDeviceTypeExtend.IsPC(_Device.device_type))
                {
                    ShowDisplayScreenMenu();
                }
            }
            else
            {
                // Steps to the next screen and wraps by the number of monitors on this machine
                // (Screen.AllScreens). With two monitors, index 1 becomes 2, which is not below 2,
                // so it wraps to 0.
                var index = _Client.ScreenIndex;

                index++;
                // The switched flag flips on every click, whether or not the index wrapped.
                _IsScreenSwitched = !_IsScreenSwitched;
                if (index >= Screen.AllScreens.Length)
                    index = 0;

                _Client.SetScreenIndex(index, 0, 0, true, RTCQualityType.Default);
            }
        }
        
        /// <summary>
        /// SwitchMirrorState
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void cbMirrorState_CheckedChanged(object sender, EventArgs e)
        {
            // The log-display flag follows checkBox2 directly.
            _IsLogShow = checkBox2.Checked;
        }

        /// <summary>
        /// CaptureAndroid
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnCapture_Click(object sender, EventArgs e)
        {
            // Asks the client for screen information, then makes sure the screenshot folder exists
            // before opening it in Explorer, because opening a missing folder would fail.
            _Client.GetScreenInfo();
            Folder.CheckFolder(MyRTC.ScreenshotFolder);
            Common.OpenExplorer(MyRTC.ScreenshotFolder);
        }

        /// <summary>
        /// PrintFPS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnPrint_Click(object sender, EventArgs e)
        {
            // Picks the first available source of statistics: the streaming client, then the
            // device's WebRTC object, and last the log text saved under the device and mirror-type
            // key, printed in red.
            if (_Client != null)
            {
                _Client.PrintFpsLog();
                _Client.PrintRtcState();
            }
            else
            {
                if (_Device.WebRTC != null)
                {
                    _Device.WebRTC.PrintFpsLog();
                }
                else
                {
                    var log = MyLog.LogGetByKey(_Device.DeviceIDAndMirrorType);
                    OnPrintLog(log, Color.Red);
                }
            }

            // The timestamp summary is printed in blue in every case, after whichever source was
            // used above.
            OnPrintLog(RTCStatistics.Instance(_Device).Timestamps.ToString(), Color.Blue);
        }

        /// <summary>
        /// Pause Mirror
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnPause_Click(object sender, EventArgs e)
        {
            // Toggles the pause state. The caption changes only when the client call returns true,
            // but the pause or resume intent is sent to the mirror service on a background thread
            // either way.
            if (_Client.IsPause)
            {
                if (_Client.ResumeRTC())
                {
                    button3.Text = CommonLanguageKey.Android_VNC_frmVNC_Pause.LG();
                }

                // Checks _Device and AirMirror again inside the thread because the thread runs
                // later than this handler.
                ThreadMgr.Start(delegate
                {
                    if (_Device != null && _Device.AirMirror != null)
                    {
                        if (!_Device.AirMirror.MirrorIntentResume())
                        {
                            OnPrintLog("Resume Mirror failed,restart service.");
                        }
                    }
                });
            }
            else
            {
                if (_Client.PauseRTC())
                {
                    button3.Text = CommonLanguageKey.Android_VNC_frmVNC_Resume.LG();
                }

                ThreadMgr.Start(delegate
                {
                    if (_Device != null && _Device.AirMirror != null)
                    {
                        if (!_Device.AirMirror.MirrorIntentPause())
                        {
                            OnPrintLog("Resume Mirror failed,restart service.");
                        }
                    }
                });
            }
        }

        /// <summary>
        /// Mute
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnMute_Click(object sender, EventArgs e)
        {
            // Toggles local audio first, so that IsPauseAudio already holds the new state when the
            // background thread reads it.
            if (_Client.IsPauseAudio)
            {
                if (_Client.ResumeAudio())
                {
                    button7.Text = CommonLanguageKey.Android_VNC_frmVNC_Mute.LG();
                }
            }
            else
            {
                if (_Client.PauseAudio())
                {
                    button7.Text = CommonLanguageKey.Android_VNC_frmVNC_UnMute.LG();
                }
            }

            if (_Device != null && _Device.MobileData != null)
            {
                // Sends the wanted audio state to the mirror service. If the first call returns
                // false it waits one second and tries once more, and the second result is not
                // checked.
                ThreadMgr.Start(delegate 
                {
                    if (_Device.AirMirror.MirrorIntentAudio(!_Client.IsPauseAudio))
                    {
                        return;
                    }
                    Thread.Sleep(1000);
                    _Device.AirMirror.MirrorIntentAudio(!_Client.IsPauseAudio);
                });
            }
        }
        
        /// <summary>
        /// Close Video
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnStopVideo_Click(object sender, EventArgs e)
        {
            // Video is paused or resumed on the client only; no intent is sent to the device for
            // this toggle.
            if (_Client.IsPauseVideo)
            {
                if (_Client.ResumeVideo())
                {
                    button5.Text = CommonLanguageKey.Android_VNC_frmVNC_CloseVideo.LG();
                }
            }
            else
            {
                if (_Client.PauseVideo())
                {
                    button5.Text = CommonLanguageKey.Android_VNC_frmVNC_OpenVideo.LG();
                }
            }
        }
        
        /// <summary>
        /// Mute Microphone
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnMuteMicrophone_Click(object sender, EventArgs e)
        {
            // On resume, the first successful resume also turns on the device speaker. The flag is
            // set only when that call succeeds, so a failed attempt is retried on the next resume.
            if (_Client.IsPauseMicrophone)
            {
                if (_Client.ResumeMicrophone())
                {
                    button4.Text = CommonLanguageKey.Android_VNC_frmVNC_MutePhone.LG();

                    if (!_Device.AirMirror.HasFirstSyncMicrophone)
                    {
                        // Reading Result blocks the UI thread until the speaker call finishes.
                        if (_Device.MobileData.EnableSpeaker(true).Result)
                        {
                            _Device.AirMirror.HasFirstSyncMicrophone = true;
                        }
                    }
                }
            }
            else
            {
                if (_Client.PauseMicrophone())
                {
                    button4.Text = CommonLanguageKey.Android_VNC_frmVNC_UnMutePhone.LG();
                }
            }

            if (_Device != null && _Device.MobileData != null)
            {
                // Same pattern as the audio toggle: the state is read from the client after the
                // local toggle, with one retry after one second if the first call returns false.
                ThreadMgr.Start(delegate
                {
                    if (_Device.AirMirror.MirrorIntentMicrophone(!_Client.IsPauseMicrophone))
                    {
                        return;
                    }
                    Thread.Sleep(1000);
                    _Device.AirMirror.MirrorIntentMicrophone(!_Client.IsPauseMicrophone);
                });
            }
        }
        
        /// <summary>
        /// ClickLogBtn
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnFile_Click(object sender, EventArgs e)
        {
            // Rebuilds the log menu on every click: an entry for all logs, a separator, then one
            // entry per log file name, all handled by CircleMenuFiles_ItemClicked. The separator
            // has no click handler, so it never reaches that handler.
            contextMenuStrip1.Items.Clear();
            contextMenuStrip1.Items.Add(MyLog.FileNameAll, null, CircleMenuFiles_ItemClicked);
            contextMenuStrip1.Items.Add(new ToolStripSeparator());

            foreach (string fileName in MyLog.ListFileName)
            {
                contextMenuStrip1.Items.Add(fileName, null, CircleMenuFiles_ItemClicked);
            }
            contextMenuStrip1.Show(button17, new Point(0, button17.Height));
        }

        /// <summary>
        /// ShowSelectLogFiles
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CircleMenuFiles_ItemClicked(object sender, System.EventArgs e)
        {
            // The cast holds because only menu items built in btnFile_Click are wired to this
            // handler.
            var menu = (ToolStripMenuItem)sender;
            _LogFileName = menu.Text;

            // Choosing the all-logs entry just clears the box and resets the caption; no file is
            // loaded.
            if (_LogFileName == MyLog.FileNameAll)
            {
                debugBox.Clear();
                button17.Text = CommonLanguageKey.Android_VNC_frmVNC_More.LG();
                return;
            }

            // Called before the box is cleared and the chosen file is loaded, so it runs ahead of
            // the file view being filled.
            LogQueue("", Color.Black, true);


            debugBox.Clear();
            button17.Text = string.Format(CommonLanguageKey.Android_VNC_frmVNC_5.LG(), menu.Text);

            // Loads the whole file into the box and scrolls to the caret so the end of the text is
            // in view.
            debugBox.AppendText(MyLog.LoadFile(menu.Text));
            debugBox.ScrollToCaret();
        }

        /// <summary>
        /// ShowQuality
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnQuality_Click(object sender, EventArgs e)
        {
            // Offers three quality levels in High, Medium, Low order. The checked item is the one
            // whose position equals StreamingQuality minus one, so a stored value of 2 checks
            // Medium.
            contextMenuStrip4.Items.Clear();

            List<string> streams = new List<string>();

            streams.Add(CommonLanguageKey.Android_VNC_frmVNC_QualityHigh.LG());
            streams.Add(CommonLanguageKey.Android_VNC_frmVNC_QualityMedium.LG());
            streams.Add(CommonLanguageKey.Android_VNC_frmVNC_QualityLow.LG());


            for (int i = 0; i < streams.Count; i++)
            {
                var menu = contextMenuStrip4.Items.Add(streams[i], null, CircleMenuQuality_ItemClicked) as System.Windows.Forms.ToolStripMenuItem;
                menu.Checked = i == AirSetting.StreamingQuality - 1;
            }

            contextMenuStrip4.Show(button2, new Point(0, button2.Height));
        }

        /// <summary>
        /// SelectQuality
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CircleMenuQuality_ItemClicked(object sender, System.EventArgs e)
        {
            // Finds the level by comparing the clicked text with the same localized strings used
            // to build the menu. If no text matches, BestQuality is kept.
            var item = sender as ToolStripItem;
            RTCQuality qualety = RTCQuality.BestQuality;
            var Text = item.Text;

            if (Text == CommonLanguageKey.Android_VNC_frmVNC_QualityHigh.LG())
            {
                qualety = RTCQuality.BestQuality;
            }
            else if (Text == CommonLanguageKey.Android_VNC_frmVNC_QualityMedium.LG())
            {
                qualety = RTCQuality.Auto;
            }
            else if (Text == CommonLanguageKey.Android_VNC_frmVNC_QualityLow.LG())
            {
                qualety = RTCQuality.BestSpeed;
            }

            // The choice is saved to AirSetting before it is applied, so the menu shows it as
            // checked next time.
            AirSetting.StreamingQuality = (int)qualety;

            SetQuality((int)qualety);
        }

        /// <summary>
        /// ShowFPS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnFPS_Click(object sender, EventArgs e)
        {
            // Builds the frame-rate menu from fixed values 5, 10, 15, 20, 30, 40, 50 and 60,
            // written as 15 + 15 and 15 + 45 for the two larger ones. An item is checked only when
            // it equals StreamingFPS exactly, so a stored rate not in this list leaves nothing
            // checked.
            contextMenuStrip2.Items.Clear();

            List<int> streams = new List<int>();

            streams.Add(5);
            streams.Add(10);
            streams.Add(15);
            streams.Add(20);
            streams.Add(15 + 15);
            streams.Add(40);
            streams.Add(50);
            streams.Add(15 + 45);

            foreach (var video_stream_size in streams)
            {
                var menu = contextMenuStrip2.Items.Add(video_stream_size.ToString(), null, CircleMenuFPS_ItemClicked) as System.Windows.Forms.ToolStripMenuItem;
                menu.Checked = video_stream_size == AirSetting.StreamingFPS;
            }

            contextMenuStrip2.Show(button11, new Point(0, button11.Height));
        }

        /// <summary>
        /// SelectFPS
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void CircleMenuFPS_ItemClicked(object sender, System.EventArgs e)
        {
            var item = sender as ToolStripItem;
            // The item text is a plain number, so parsing it gives the frame rate back. A result
            // of zero or less is ignored and nothing is saved or applied.
            var fps = Common.GetInteger(item.Text);
            if (fps <= 0)
            {
                return;
            }
            
            AirSetting.StreamingFPS = fps;
            SetFps(fps);
        }

        private void toolStripButton2_Click(object sender, EventArgs e)
        {
            // Sends Delete with the first two boolean flags of SetFunctionKey set and the other
            // two clear.
            SetFunctionKey(Keys.Delete, true, true, false, false);
        }

        private void toolStripButton3_Click(object sender, EventArgs e)
        {
            // Sends a Capital key down-and-up first, then R with only the last flag of
            // SetFunctionKey set; the two calls run in this order.
            SendReservedKeyInfos(Keys.Capital, EventKeyboard.KeyDownAndUp);
            SetFunctionKey(Keys.R, false, false, false, true);
        }
        
        /// <summary>
        /// Test Dynamic Stream
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btn_TestDynamicStream_Click(object sender, EventArgs e)
        {
            // Each dynamic-stream test button checks for a device with MobileData, then runs its
            // stream call on a background thread so the UI does not wait.
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { StartDynamicStream(); });
        }
        
        /// <summary>
        /// Test Pause Dynamic Stream
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btn_pauseDynamicStream_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { PauseDynamicStream(); });
        }
        
        /// <summary>
        /// Test Resume Dynamic Stream
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btn_resumeDynamicStream_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { ResumeDynamicStream(); });
        }

        /// <summary>
        /// Test Stop Dynamic Stream
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btn_StopDynamicStream_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { StopDynamicStream(); });
        }

        void btn_DynamicStreamExtra1_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { DynamicStreamExtra1(); });
        }

        void btn_DynamicStreamExtra2_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate { DynamicStreamExtra2(); });
        }

        /// <summary>
        /// ClickWallpaper
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btn_ClickWallpaper_Click(object sender, EventArgs e)
        {
            // Both wallpaper buttons go through SetWallpaper, which only differs by the flag
            // passed.
            SetWallpaper(showWallpaper: true);
        }

        /// <summary>
        /// CloseWallpaper
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void btnCloseWallpaper_Click(object sender, EventArgs e)
        {
            SetWallpaper(false);
        }

        /// <summary>
        /// SetWallpaper
        /// </summary>
        /// <param name="showWallpaper"></param>
        void SetWallpaper(bool showWallpaper)
        {
            // Runs on a background thread; the result of SetWallPaper is kept in a local and not
            // used.
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }

            ThreadMgr.Start(delegate 
            {
                var isSet = _Device.MobileData.SetWallPaper(showWallpaper);
            });
        }

        //SetQuality
        void btnSetQuality_Click(object sender, EventArgs e)
        {
            // Needs at least one display screen. The combo-box position is cast straight to
            // RTCQualityType, so the order of the combo items must match the enum values, and with
            // no selection the value -1 is cast as it is.
            if (_Device == null || _Device.display_screen_count <= 0) return;
            _Device.display_quality = (RTCQualityType)comboBox1.SelectedIndex;
            // Re-applies the frame settings with the device's current frame rate and the newly
            // chosen quality type.
            _Client.SetFrame(_Device.display_fps, RTCQuality.Default, 0, 0, _Device.display_quality);
        }

        //SetDisplayShowMouse
        void btnSetMouse_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.display_screen_count <= 0) return;
            // The device field stores the check box as 1 or 0, which SetDisplayShowMouse then
            // sends.
            _Device.display_show_mouse = checkBox1.Checked ? 1 : 0;
            SetDisplayShowMouse();
        }

        //SetDisplayShowMouse
        void SetDisplayShowMouse()
        {
            // Sends the stored show-mouse value on a background thread; the returned value is not
            // used.
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }
            ThreadMgr.Start(delegate
            {
                var isSet = _Device.MobileData.DisplaySetShowMouse(_Device.display_show_mouse);
            });
        }

        //ShowDisplayScreenMenu
        void ShowDisplayScreenMenu()
        {
            // Builds one menu item per display screen and checks the current index. Each item's
            // Name holds its index as text, which cmbDisplayScreen_Click parses back.
            if (_Device == null || _Device.display_screen_count <= 0) return;
            contextMenuStrip3.Items.Clear();
            for (int i = 0; i < _Device.display_screen_count; i++)
            {
                ToolStripMenuItem tmi = new ToolStripMenuItem();
                tmi.Checked = i == _Device.display_screen_index;
                // The item text is the fixed pattern with the screen index filled in.
                tmi.Text = string.Format("此屏幕 [ {0} ]", i);
                tmi.Name = i.ToString();
                tmi.Click += new EventHandler(cmbDisplayScreen_Click);

                contextMenuStrip3.Items.Add(tmi);
            }
            contextMenuStrip3.Show(button6, new Point(0, button6.Height + 3));
        }

        /// <summary>
        /// Ignores senders that are not menu items.
        /// </summary>
        void cmbDisplayScreen_Click(object sender, System.EventArgs e)
        {
            ToolStripMenuItem tmi = sender as ToolStripMenuItem;

            if (tmi == null) return;
            // Recovers the screen index from the item's Name set in ShowDisplayScreenMenu, stores
            // it on _Device, then calls SetDisplayShowMouse, which is the only device call this
            // handler makes.
            int index = Common.GetInteger(tmi.Name);

            _Device.display_screen_index = index;
            SetDisplayShowMouse();
        }
        
        //SwitchDevice
        void btnSwitchDevice_Click(object sender, EventArgs e)
        {
            if (_Device == null || _Device.MobileData == null)
            {
                return;
            }
            // The text box is read here on the UI thread, because WinForms controls must not be
            // touched from the background thread that sends the code.
            var code = txtText.Text.Trim();
            ThreadMgr.Start(delegate
            {
                var isSet = _Device.MobileData.SwitchDevice(code);
            });
        }

        //SetScreenSize
        void btnSetScreenSize_Click(object sender, EventArgs e)
        {
            // A checked checkBox3 shows the source size; unchecked fits the view with SuitSize.
            var ckeck = checkBox3.Checked;
            if (ckeck)
            {
                SourceSize();
            }
            else
            {
                SuitSize();
            }
        }
        #endregion FormName

        /// <summary>
        /// Standard form disposal: the designer's components container is disposed only on an
        /// explicit dispose, then the base form releases its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
