/*
 * Implements the remote-support side of an AirMobileData device: WebRTC setup and config, text,
 * tip, broadcast and download messages, heartbeat, voice and audio toggles, and mouse, keyboard,
 * gesture, IME and function-key input. Every bool member returns true, every ExecuteResult member
 * returns null, and HeartbeatIntervalSecs returns 0. The live internal logic is a first-image
 * timer: eight seconds after it starts, it calls StopWaitingFirstImage if the device's
 * remote-support status is still 4. AirIOSCastMobileData derives from this class and replaces its
 * input members.
 */
using System;
using System.Drawing;
using quameVik.CoreModule;
using System.Timers;
using System.Windows.Forms;
using System.Threading;

namespace quameVik.Android
{
    #region 远程控制
    public class AirRemoteSupportMobileData : AirMobileData
    {
        #region Constructor

        public AirRemoteSupportMobileData()
        {

        }

        public AirRemoteSupportMobileData(AirDevice dev)
            : base(dev)
        {

        }
        #endregion


        public override VDSError InitVDSWebRTC()
        {
            return default(VDSError);
        }

        private VDSError CreateVDSWebRTC(AirDevice dev, string strValue)
        {
            return default(VDSError);
        }
        public override VDSError SetWebRTCConfig()
        {
            return default(VDSError);
        }

        public override bool SendText(string strText)
        {
            return true;
        }

        public override bool SendTip(AirFileArgs args)
        {
            return true;
        }



        public override bool SendBroadcastStatus(BroadcastEnum args)
        {
            return true;
        }

        public override bool SendDownloadFile(AirFileArgs args)
        {
            return true;
        }



        public override int HeartbeatIntervalSecs
        {
            get
            {
                return 0;
            }
        }

        public override void SendHeartbeat()
        {

        }

        public override bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status)
        {
            return true;
        }

        /// <summary>
        /// Callers that omit alert pass 1.
        /// </summary>
        public override bool SendRemoteSupportDisConnect(int alert = 1)
        {
            return true;
        }



        public override bool SendVoipCommand(AirVoipStatus type)
        {
            return true;
        }
        public override ExecuteResult EnableMicrophone(bool blnEnable)
        {
            return null;
        }
        public override ExecuteResult EnableSpeaker(bool blnEnable)
        {
            return null;
        }

        public override void SendVDSAuthTip()
        {

        }

        public override void ClearMobile7bb()
        {
            
        }

        public override bool StopWebRTC()
        {
            return true;
        }
        /// <summary>
        /// Holds the timer created by StartFirstImageTimer, so that the elapsed handler can stop it
        /// through this field.
        /// </summary>
        private System.Timers.Timer mTimerFirstImage;

        private void StartFirstImageTimer()
        {
            // The interval is in milliseconds, so Elapsed fires 8000 ms, or eight seconds, after
            // Start.
            this.mTimerFirstImage = new System.Timers.Timer(8000.0);
            // The handler is attached before Start, so the first tick cannot be raised with no
            // handler attached.
            this.mTimerFirstImage.Elapsed += this.OnFirstImageTimerElapsed;
            this.mTimerFirstImage.Start();
        }

        private void OnFirstImageTimerElapsed(object sender, ElapsedEventArgs e)
        {
            // System.Timers.Timer repeats by default (AutoReset is true). Stopping it here makes
            // the check run only once for each start. The handler runs on a thread-pool thread.
            this.mTimerFirstImage.Stop();
            // The status is compared as a raw integer. For any value other than 4, the handler
            // ends without calling anything else.
            if (base.CurrentDevice.RemoteSupportStatus == 4)
            {
                this.StopWaitingFirstImage();
            }
        }

        private void StopWaitingFirstImage()
        {

        }
        /// <summary>
        /// The (object, EventArgs) signature lets this method be attached to a plain EventHandler
        /// event.
        /// </summary>
        public override void OnRecvFirstImage(object sender, EventArgs e)
        {

        }


        public override AndroidDeviceSummary GetDeviceSummary()
        {
            return default(AndroidDeviceSummary);
        }
        public override bool SendRemoteSupportGesture(Point startLocation, int intGesture)
        {
            return true;
        }

        private bool SendGesture(int intGesture)
        {
            return true;
        }

        public override ExecuteResult SendMouse(MouseEvent args)
        {
            return null;
        }

        public override void SetRemoteControlEnable(bool blnEnabled)
        {

        }

        private void SetAccessibilityEnable(bool blnEnable)
        {

        }

        private ExecuteResult CheckAccessibility()
        {
            return default(ExecuteResult);
        }

        private ExecuteResult SetIMEEnable(bool blnEnable)
        {
            return default(ExecuteResult);
        }
        public override void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey)
        {

        }

        private AirRemoteSupportMobileData.AccessibilityFunctionKey ConvertFunctionKey(WebRTCMouseFunctionKey fkKey)
        {
            return default(AirRemoteSupportMobileData.AccessibilityFunctionKey);
        }

        public override void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {

        }
        /// <summary>
        /// Back starts at 1, so 0 is not a named member, and default(AccessibilityFunctionKey) is
        /// 0. Home through SwipeDown take 2 to 5. The arrow keys restart at 10, which gives Up 10,
        /// Down 11, Left 12 and Right 13.
        /// </summary>
        public enum AccessibilityFunctionKey
        {
            Back = 1,
            Home,
            TaskList,
            SwipeUp,
            SwipeDown,
            Up = 10,
            Down,
            Left,
            Right
        }
        public override void SendDown()
        {

        }
        public override void SendUp()
        {

        }
        public override ExecuteResult SwitchIME(bool blnEnable)
        {
            return default(ExecuteResult);
        }

    }
    #endregion
}
