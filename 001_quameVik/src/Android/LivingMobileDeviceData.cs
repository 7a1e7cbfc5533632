/*
 * Provides the Android living-stream device, in which most commands are accepted but do nothing
 * and report success or an empty result. Only stopping WebRTC and a source-logout broadcast reach
 * the socket, where they send a termination for the linked device. AirRTCLiving keeps its linked
 * device and abort flag in static fields, so every object returned by Instance shares them.
 * LinkLivingRTC sets that state and re-arms the flag, and Stop sets the flag. MouseEventWithAction
 * adds an action value to the standard mouse event data.
 */
using System;
using System.Threading;
using System.Drawing;
using quameVik.CoreModule;
using System.Windows.Forms;

namespace quameVik.Android
{
    public class LivingMobileDeviceData : AirMobileData
    {
        public LivingMobileDeviceData() : base()
        {
        }

        public LivingMobileDeviceData(AirDevice dev)
            : base(dev)
        {
            // Remote control is turned off on the wrapped device at construction; dev is
            // dereferenced here, so a null device cannot get past this line.
            dev.ControlEnable = false;
        }
        #region Server Central Control
        public override VDSError SetWebRTCConfig()
        {
            // Reports no error without configuring anything, so callers continue as if
            // configuration had succeeded.
            return VDSError.None;
        }

        public override void SendVDSAuthTip()
        {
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
            // Termination is sent only when the status is SourceLogout, mDevice is set and its
            // LivingType is 1. Any other status, or a null mDevice, is simply reported as handled.
            if (args == BroadcastEnum.SourceLogout && mDevice != null && mDevice.LivingType == 1)
            {
                this.mSocket.SendTermination(mDevice);
            }
            return true;
        }

        public override bool StopWebRTC()
        {
            // Unlike SendBroadcastStatus, this sends termination with no check on mDevice or its
            // LivingType.
            this.mSocket.SendTermination(mDevice);
            return true;
        }
        #endregion
        #region File Transfer
        public override bool SendDownloadFile(AirFileArgs args)
        {
            return true;
        }
        #endregion
        #region Skype VoIP
        public override bool SendVoipCommand(AirVoipStatus type)
        {
            return true;
        }
        #endregion
        #region Remote Control
        /// <summary>
        ///  Remote Connections
        /// </summary>
        /// <param name="status">connection status</param>
        public override bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status)
        {
            return true;
        }

        /// <summary>
        /// Send Remote Support Disconnection alerts
        /// </summary>
        /// <param name="alert"> Disconnection type</param>
        public override bool SendRemoteSupportDisConnect(int alert = 1, bool isRemote = false)
        {
            return true;
        }

         
        /// <summary>
        ///  Send Remote support Gesture
        /// </summary>
        /// <param name="startLocation">Start Location</param>
        /// <param name="endLocation">End Location</param>
        /// <param name="intGesture">gesture</param>
        /// <param name="lngDuration">duration of Gesture</param>
        public override ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon)
        {
            // Returns a new default ExecuteResult, whereas SendMouse and SwitchIME below return
            // ExecuteResult.Empty.
            return new ExecuteResult();
        }

        public override void SetRemoteControlEnable(bool blnEnabled)
        {
        }

        public override ExecuteResult EnableSpeaker(bool blnEnable)
        {
            // Reports success with Code 1 and puts an AirRTCLiving object into Value; no speaker
            // state is changed.
            var res = new ExecuteResult();
            res.Value = AirRTCLiving.Instance;
            res.Code = 1;
            res.Result = true;
            return res;
        }

        #region iOS Only
        public override ExecuteResult SendMouse(MouseEvent args)
        {
            // The input members in this region have no Android behaviour: they either return
            // ExecuteResult.Empty or do nothing.
            return ExecuteResult.Empty;
        }

        public override void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey)
        {
        }

        public override void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {
        }

        public override void SendUp()
        {
        }

        public override void SendDown()
        {
        }

        public override ExecuteResult SwitchIME(bool blnEnable)
        {
            return ExecuteResult.Empty;
        }
        #endregion
        #endregion
    }

    /// <summary>
    /// Mouse Event with gesture class
    /// </summary>
    public class MouseEventWithAction : MouseEventArgs
    {
        /// <summary>
        /// The action travels alongside the button, click count, position and wheel delta that
        /// MouseEventArgs already carries.
        /// </summary>
        AirMouseAction _mouseaction;

        /// <summary>
        /// Constructor
        /// </summary>
        public MouseEventWithAction(MouseButtons button, int clicks, int x, int y, int delta,AirMouseAction mouseAction)
            : base(button, clicks, x, y, delta)
        {
            _mouseaction = mouseAction;
        }

        /// <summary>
        ///  Get /Set Mouse Action Type
        /// </summary>
        public AirMouseAction MouseAction
        {
            get { return _mouseaction; }
            set { _mouseaction = value; }
        }
    }
    /// <summary>
    /// WebRTC 简单对象（监控类）.
    /// </summary>
    public class AirRTCLiving
    {
        /// <summary>
        /// 单例.
        /// </summary>
        private static AirRTCLiving mRTCLiving = null;
        /// <summary>
        /// 锁定对象.
        /// </summary>
        private static readonly object mLockObject = new object();

        private static LivingClient _wsClient;

        private static int _timeout = 30 * 1000;

        /// <summary>
        /// These are static, so each AirRTCLiving object sees the same linked device and abort
        /// flag.
        /// </summary>
        private static AirDevice _device = null;
        private static bool _abort_call = false;

        /// <summary>
        /// Each read builds a new AirRTCLiving under the lock and stores it, so two reads return
        /// different objects that share only the static state. If construction throws, the error is
        /// logged and the previously stored object is returned, which is null on a first failure.
        /// </summary>
        public static AirRTCLiving Instance
        {
            get
            {
                lock (mLockObject)
                {
                    try
                    {
                        mRTCLiving = new AirRTCLiving();
                    }
                    catch (Exception ex)
                    {
                        quameVik.CoreFoundation.Common.LogException(ex.ToString(), "IOS Tongji Error: DisConnecting the active webRTC channel failed.");
                    }
                }
                return mRTCLiving;
            }
        }
        /// <summary>
        /// 构造函数.
        /// </summary>
        AirRTCLiving()
        {
        }

        static System.Timers.Timer m_tmrAutoReConnect = new System.Timers.Timer();
        static System.Timers.Timer m_tmrErrorResolve = new System.Timers.Timer();



        /// <summary>
        /// 析构函数.
        /// </summary>
        ~AirRTCLiving()
        {
        }

        /// <summary>
        /// WebRTC 连接方法 /Android Only.
        /// </summary>
        public bool LinkLivingRTC(AirDevice dev)
        {
            bool result;
            try
            {
                // The field is assigned before the null check, so passing null also clears the
                // previously linked device and returns false.
                _device = dev;
                if (_device == null)
                {
                    result = false;
                    return result;
                }
                // A successful link re-arms the flag that Stop sets.
                _abort_call = false;
                result = true;
                return result;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.LogException(ex.ToString()); 
            }
            // Reached only when an exception was logged.
            return false;
        }

        /// <summary>
        /// 回应消息.
        /// </summary>
        /// <param name="ans_sdp"></param>
        public void ReplyAnswer(string ans_sdp)
        {

        }

        /// <summary>
        /// 向连接添加Candidate.
        /// </summary>
        /// <param name="candidates"></param>
        public void AddCandidate(string candidates)
        {
        }

        public void BroadCast(bool enabled)
        {
        }

        /// <summary>
        /// Start Cast Screen
        /// </summary>
        /// <param name="index">camera index</param>
        public void DoCastScreenSource(int index)
        {
        }

        /// <summary>
        /// Release Microphone
        /// </summary>
        /// <param name="enabled"></param>
        public void SetMicrophoneMute(bool enabled)
        {
        }

        /// <summary>
        /// 结束WebRTC 连接.
        /// </summary>
        /// <param name="target">目标名称（多开名称）.</param>
        public void Stop(string target)
        {
            // Once set, the flag stays true until the next successful LinkLivingRTC, so repeated
            // Stop calls change nothing.
            if (_abort_call == false)
            {
                _abort_call = true; 
            }
        }
    }
}
