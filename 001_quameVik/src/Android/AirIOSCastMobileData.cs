/*
 * Adapts remote control for iOS cast devices by overriding the input members of
 * AirRemoteSupportMobileData: mouse events, remote-control enabling, function keys, keyboard
 * events and the down/up pair. A private helper maps Windows Forms mouse buttons to EventButton.
 * The class also keeps a keyboard timer and a key-down flag as instance state. The device goes
 * straight to the base constructor, and SendMouse returns null.
 */
using quameVik.CoreModule;
using System.Windows.Forms;
using System.Threading;
using System.Timers;

namespace quameVik.Android
{
    #region 对IOS Cast类远程控制的封装
    public class AirIOSCastMobileData : AirRemoteSupportMobileData
    {
        private System.Timers.Timer mTimerKeyboard;

        private bool mIsKeyDown;
        #region Constructor
       
        public AirIOSCastMobileData(AirDevice dev)
            : base(dev)
        {

        }
        #endregion


        public override ExecuteResult SendMouse(MouseEvent args)
        {
            return null;
        }

        private EventButton ConvertMouseButton(MouseButtons button)
        {
            return default(EventButton);
        }

        public override void SetRemoteControlEnable(bool blnEnabled)
        {

        }
        public override void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey)
        {

        }

        private void StartTimer()
        {

        }
        /// <summary>
        /// The signature matches ElapsedEventHandler, and System.Timers.Timer raises that event on
        /// a thread-pool thread.
        /// </summary>
        private void OnTimerElapsed(object sender, ElapsedEventArgs e)
        {

        }

        public override void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {

        }
        public override void SendDown()
        {

        }
        public override void SendUp()
        {

        }







    }
    #endregion
}
