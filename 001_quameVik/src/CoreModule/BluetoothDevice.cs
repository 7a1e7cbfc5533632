/*
 * Holds the state of one controlled device: its identity, screen geometry, input sleep intervals
 * and connection flags. It also exposes methods that send touch, keyboard, wheel and
 * control-button input to the device. The getters and query methods return fixed values:
 * IsLandscape, IsUseCursorMode, SendWheel and PB_IsConnected give true, SendClear gives false, and
 * the point, size and list methods give empty results. The other methods have empty bodies, so
 * SendControl's mapping from an EventControl value to a specific Send method is the only routing
 * between members. No method reads or writes the shared fields, so callers can invoke members in
 * any order.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Collections;
using System.Timers;
using System.Drawing;
using System.Windows.Forms;
using Android;
using System.Threading;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Deriving from EventArgs lets an instance itself be passed as the data argument of an event
    /// handler.
    /// </summary>
    public class BluetoothDevice : EventArgs
    {
        /// <summary>
        /// Handlers receive ActionArgs; no method of this class invokes Record.
        /// </summary>
        public event EventHandler<ActionArgs> Record;

        ActionArgs _actionArgs;

        /// <summary>
        /// Type stays BluetoothType.Other until a caller assigns another value.
        /// </summary>
        public BluetoothType Type = BluetoothType.Other;

        public string DeviceID = "";
        public string DeviceName = "";
        public string DeviceName2 = "";
        /// <summary>
        /// MacAddress starts as the literal "????", unlike the other identity strings, which start
        /// empty.
        /// </summary>
        public string MacAddress = "????";
        public string MacAddressType = "";
        public int VersionNumber = 0;//设备版本
        public bool IsiPad = false;

        public int DeviceTypeNumber = 0;//设备型号
        public int DeviceTypeNumberSmall = 0;//设备小写型号
        string _deviceType = "";//设备类型

        public int SleepInterval = 30;//休眠间隔
        public int SleepIntervalMax = 300;//休眠间隔
        public int SleepIntervalForClick = 300;//点击休眠间隔
        public int SleepIntervalForMoveBase = 20;//滑动休眠间隔基础值
        /// <summary>
        /// No method here recalculates SleepIntervalForMove from SleepIntervalForMoveBase, so the
        /// two defaults (10 and 20) stay as set unless a caller writes them.
        /// </summary>
        public int SleepIntervalForMove = 10;//滑动休眠间隔，根据底层响应速度修改
        public int SleepIntervalForMoveTimer = 10;//定时器型触点事件间隔
        public int MouseOriginPosition = 0;
        public int MouseOriginPositionCounter = 0;
        public bool IsMouseOriginPositionOnDiagonal = true;

        public bool HasSaved = false;
        public bool IsNeedUpdate = false;//是否需要更新

        public bool IsAndroid = false;//与安卓通信
        public bool IsConnected = false;
        public bool IsPlaying = false;

        public bool IsOver1340 = false;//IOS设备1280-1340 
        public bool IsIpadOver1340 = false;//IPad 1536提升30px
        public bool IsFringeScreen = false;//是否是刘海屏
        public int FringeScreenTitleHeight = 0;//刘海屏标题栏高度

        int _mouseMoveIndex = 0;
        bool _isEnableMouse = false;

        /// <summary>
        /// The default 1080x1920 is width by height, and nothing ties it to IsLandscape, which
        /// reports true regardless of these dimensions.
        /// </summary>
        public Size DeviceScreenSize = new Size(1080, 1920);//真机屏幕尺寸
        /// <summary>
        /// Read-only; every read returns true whatever DeviceScreenSize or any other field holds.
        /// </summary>
        public bool IsLandscape
        {
            get
            {
                bool result = true;
                return result;
            }
        }
        /// <summary>
        /// Every read returns true and the setter discards its value, so assigning false leaves the
        /// mode reported as true.
        /// </summary>
        public bool IsUseCursorMode
        {
            get
            {
                bool result = true;
                return result;
            }
            set
            {

            }
        }
        
        /// <summary>
        /// Every read gives a 0x0 Size and the setter discards its value, so a caller that divides
        /// by Width or Height of this result divides by zero.
        /// </summary>
        public Size CurrentScreenSize
        {
            get
            {
                return new Size();
            }
            set
            {

            }
        }
        
        /// <summary>
        /// Plain pass-through to _deviceType, which starts as an empty string; null is stored as
        /// given.
        /// </summary>
        public string DeviceType
        {
            get
            { return _deviceType; }
            set
            {
                _deviceType = value;
            }
        }


        bool _isMouseMoveStart = false;
        DateTime _mouseMoveTimeStart = DateTime.Now;
        Point _mouseMovePositionLast = new Point();
        Point _mousePositionLast = new Point();
        object _thisObject = new object();
        Queue<ActionPara> _arrMouseMove = new Queue<ActionPara>();

        long _sendMouseMoveCountCurrent = 0;

        int _sendClearCountOnMove = 0;
        int _sendMouseMoveCount = 0;

        bool _eventKeyboardStart = false;

        int _sendFirmwareState = 0;

        Thread _threadSendMouseMove;

        bool _isReleased = false;

        bool _isKeyDown;
        List<Keys> _arrKeysDown;
        Size _screenSizeOnComputer;
        Point _pointCurrent;
        System.Timers.Timer _timer;
        System.Timers.Timer _timerHeartbeat;
        bool _isTimerRunning;

        /// <summary>
        /// Defaults to false, the value of an unassigned bool field.
        /// </summary>
        public bool CanLimitMouseLocation;

        /// <summary>
        /// The body is empty, so calling OnRecord neither raises Record nor reads _actionArgs.
        /// </summary>
        void OnRecord()
        {

        }

        /// <summary>
        /// 传人坐标点，根据当前真实设备状态，进行事件修正，返回修正后的坐标点，可用于Click类操作
        /// </summary>
        /// <param name="posMoveOnComputer"></param>
        /// <param name="sizeScreenOnPanel"></param>
        /// <param name="sizeScreenOnDevice"></param>
        /// <param name="isMouseDown"></param>
        /// <param name="isPortraitLock"></param>
        /// <param name="isSendClear"></param>
        /// <returns></returns>
        public Point GetPointMoveOnDevice(Point posMoveOnComputer, Size sizeScreenOnPanel, Size sizeScreenOnDevice, bool isMouseDown, bool isPortraitLock, bool isSendClear)
        {
            // Returns (0,0) for every input, so a Click built on it lands on the top-left point
            // whatever posMoveOnComputer holds.
            return new Point();
        }
        

        /// <summary>
        /// 传人坐标点，根据当前真实设备状态，返回2个点的队列，可直接Send，可用于MouseDown,MouseMove,MouseUp等操作
        /// </summary>
        /// <param name="posMoveOnComputer"></param>
        /// <param name="sizeScreenOnPanel"></param>
        /// <param name="sizeScreenOnDevice"></param>
        /// <param name="isMouseDown"></param>
        /// <param name="isPortraitLock"></param>
        /// <param name="isMergeXY"></param>
        /// <param name="isNeedConvertPosition"></param>
        /// <param name="isSendClear"></param>
        /// <returns></returns>
        public List<Point> GetPointMove(Point posMoveOnComputer, Size sizeScreenOnPanel, Size sizeScreenOnDevice, bool isMouseDown, bool isPortraitLock, bool isMergeXY, bool isNeedConvertPosition, bool isSendClear)
        {
            // Returns a new empty list on each call: iterating it sends nothing, and indexing [0]
            // or [1] throws ArgumentOutOfRangeException.
            return new List<Point>();
        }

        public Point GetPointOrigin()
        {
            // Returns (0,0) on each call without reading MouseOriginPosition,
            // MouseOriginPositionCounter or IsMouseOriginPositionOnDiagonal.
            return new Point();
        }
        
        /// <summary>
        /// Starting and stopping the heartbeat leave _timerHeartbeat untouched, so repeated or
        /// out-of-order calls have no effect.
        /// </summary>
        public void StartHeartbeat()
        {

        }
        public void StopHeartbeat()
        {

        }

        /// <summary>
        /// 启动定时器，持续发送一个方向性输入
        /// </summary>
        public void StartTimer()
        {

        }

        /// <summary>
        /// 停止定时器
        /// </summary>
        public void StopTimer()
        {

        }

        /// <summary>
        /// 定时器，控制方向滑动间隔
        /// </summary>
        /// <param name="intValue"></param>
        public void SetTimerMoveInterval(int intValue)
        {

        }

        /// <summary>
        /// Matches the System.Timers.Timer.Elapsed signature; unless SynchronizingObject is set,
        /// Elapsed runs on a thread-pool thread, so any work here runs off the UI thread.
        /// </summary>
        void TimerHeartbeatTick(object sender, ElapsedEventArgs e)
        {

        }
        /// <summary>
        /// Same Elapsed signature as the heartbeat handler, and the same thread-pool rule applies.
        /// </summary>
        void TimerTick(object sender, ElapsedEventArgs e) 
        {

        }

        #region 键盘操作
        /// <summary>
        /// 发送键盘
        /// </summary>
        /// <param name="typeKeyboard"></param>
        /// <param name="e"></param>
        public void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {

        }

        /// <summary>
        /// Takes a single Keys code rather than scEventKeyArgs; neither keyboard method updates
        /// _isKeyDown or _arrKeysDown.
        /// </summary>
        void SendKeyboardEvent(EventKeyboard typeKeyboard, Keys keyCode)
        {

        }
        #endregion

        #region 触点事件封装
        public void SendHome()//HOME键按下
        {

        }
        public void SendHomeDouble()//HOME键双击
        {


        }
        Point PointToDeviceSendHome(Point point)
        {
            return new Point();
        }
        public void SendBack(Size screenSize)//向左滑动事件
        {

        }
        public void SendCenterControl(Size screenSize)//控制中心
        {

        }
        /// <summary>
        /// 呼出底部菜单和控制中心，传numMove = 40
        /// Samsung Galaxy A30s Android 11 以上底部菜单栏的高度发生变化
        /// </summary>
        /// <param name="numMove"></param>
        public void SendCenterControlForAndroid(int numMove = 10)//控制中心
        {

        }
        public void SendCenterNotify(Size screenSize)//呼出通知中心
        {

        }
        public void SendSlideUp(Size screenSize)//底图划入
        {

        }
        public void SendSlideDown(Size screenSize)//底图划入
        {

        }
        /// <summary>
        /// With no arguments given, moveSpeed is 15 and isNeedQuick is true.
        /// </summary>
        void PointArrangeToDevice(Point pointBegin, Point pointEnd, int moveSpeed = 15, bool isNeedQuick = true)
        {

        }
        public void SendVolumeUp()//音量+
        {

        }
        public void SendVolumeDown()//音量-
        {

        }
        public void SendMute()//静音
        {

        }
        /// <summary>
        /// Each listed EventControl value maps to exactly one Send method, and any value not listed
        /// falls through every branch with no action.
        /// </summary>
        public void SendControl(EventControl type)
        {
            if (type == EventControl.UpArrow)
            {
                // The direction, centre and back branches pass new Size(), so for example UpArrow
                // calls SendUpArrow with Width 0 and Height 0.
                SendUpArrow(new Size());
            }
            else if (type == EventControl.DownArrow)
            {
                SendDownArrow(new Size());
            }
            else if (type == EventControl.VolumeUp)
            {
                // The volume, Home and HomeDouble branches call parameterless methods, so no size
                // reaches them.
                SendVolumeUp();
            }
            else if (type == EventControl.VolumeDown)
            {
                SendVolumeDown();
            }
            else if (type == EventControl.Home)
            {
                SendHome();
            }
            else if (type == EventControl.HomeDouble)
            {
                SendHomeDouble();
            }
            else if (type == EventControl.CenterControl)
            {
                SendCenterControl(new Size());
            }
            else if (type == EventControl.CenterNotify)
            {
                SendCenterNotify(new Size());
            }
            else if (type == EventControl.Back)
            {
                // Back reaches SendBack with a 0x0 size, the same empty size the arrow branches
                // pass.
                SendBack(new Size());
            }

        }
        public void SendUpArrow(Size screenSizeOnComputer)//方向上键
        {

        }
        public void SendDownArrow(Size screenSizeOnComputer)//方向下键
        {

        }
        /// <summary>
        /// delay defaults to 0 when the caller omits it.
        /// </summary>
        void SendControlButton(Point pointDown, int delay = 0)
        {

        }
        /// <summary>
        /// One-line method with an empty body; the interval argument is not stored in
        /// SleepInterval.
        /// </summary>
        void SetSleepInterval(int interval) { }
        public void SetPoint(Point pos)
        {

        }
        public void ResetCache()
        {

        }
        public void Reset()
        {
        }
        /// <summary>
        /// 发送clear指令
        /// </summary>
        /// <returns></returns>
        public bool SendClear()
        {
            // Reports false on every call.
            return false;
        }
        /// <summary>
        /// 发送鼠标事件
        /// </summary>
        /// <param name="button"></param>
        /// <param name="touchType"></param>
        public void SendMouse(EventButton button, EventTouch touchType)//发送触点事件
        {

        }
        /// <summary>
        /// forceByClick defaults to false, so callers get the non-forced path unless they pass
        /// true.
        /// </summary>
        public void SendMouse(EventButton button, EventTouch touchType, Point touchLocation, Size sizeScreenOnComputer, bool forceByClick = false)//发送触点事件
        {

        }
        /// <summary>
        /// 发送鼠标事件包
        /// </summary>
        /// <param name="para"></param>
        public void SendMouse(ActionPara para)
        {

        }

        void SendMouseTouch(EventButton button, EventTouch touchType, Point touchLocation, bool isNeedQuick = false)
        {

        }
        /// <summary>
        /// 队内检查
        /// </summary>
        /// <param name="para"></param>
        /// <returns>返回添加到队列中的点</returns>
        ActionPara ReviseSendMouse(ActionPara para)
        {
            // Returns a fresh ActionPara from the parameterless constructor, independent of para,
            // and adds nothing to _arrMouseMove.
            return new ActionPara();
        }
        void SendMouseThread()
        {

        }
        /// <summary>
        /// 这是测试午门
        /// </summary>
        /// <param name="button"></param>
        /// <param name="touchType"></param>
        /// <param name="touchLocation"></param>
        void SendMouseEventByTestRemove(EventButton button, EventTouch touchType, Point touchLocation)
        {

        }
        /// <summary>
        /// 精确鼠标控制位置
        /// </summary>
        public void SendMouseEventByTest()
        {

        }
        /// <summary>
        /// 清空鼠标状态
        /// </summary>
        void ResetMouseStateByTest()
        {

        }
        bool SendMouseEvent(EventButton button, EventTouch touchType, Point touchLocation, bool forceByClick)
        {
            // Reports false on every call, whatever button, touch type or location is given.
            return false;
        }
        /// <summary>
        /// wheel is an sbyte and holds only -128 to 127, so an int such as SendWheel's wheelData
        /// needs an explicit cast; in an unchecked context that cast wraps, and 200 becomes -56.
        /// </summary>
        private void SendLocationToPhone(string actionBy, uint action, float x, float y, sbyte wheel)
        {

        }
        /// <summary>
        /// 发送方向键，滑轮信号
        /// </summary>
        /// <param name="wheelData"></param>
        /// <param name="posWheel"></param>
        /// <returns></returns>
        public bool SendWheel(int wheelData, Point posWheel)
        {
            // Reports true for every wheelData and posWheel, including a wheelData of 0.
            return true;
        }
        void SleepWhenCircleForce(int sleep)
        {

        }
        void SendPacketClick(EventButton button, EventTouch touchType, Point touchLocationInPuta, bool isNeedQuick)
        {

        }
        void SendPacketCursor(EventButton button, EventTouch touchType, Point touchLocationInPuta, bool isNeedQuick)
        {


        }
        #endregion

        #region 蓝牙模块函数
        /// <summary>
        /// 蓝牙通知
        /// </summary>
        public void PB_Connected()
        {

        }
        /// <summary>
        /// 蓝牙通知
        /// </summary>
        public void PB_Disconnected()
        {

        }
        /// <summary>
        /// 蓝牙通知
        /// </summary>
        /// <returns></returns>
        public bool PB_IsConnected()
        {
            // Returns true whatever IsConnected holds, and PB_Connected and PB_Disconnected leave
            // IsConnected unchanged.
            return true;
        }

        #endregion

        /// <summary>
        /// 释放
        /// </summary>
        public void Release()
        {
          
        }
    }
}
