/*
 * Connects .NET events to a native screen-sharing library. Connect passes the library a JSON
 * config and a struct of four callback function pointers, and the library reports connection
 * state, received frames and screenshots through those callbacks, which raise the static events.
 * Device-info frames carry a _shareCode that is recorded against the device ID. DisconnectPeer and
 * SendDataByShareCode later use that code to reach the device. Outgoing actions go into a locked
 * queue that a single worker thread drains, starting on demand, and ShotScreen targets whichever
 * device last reported a state change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.IO;
using System.Runtime.InteropServices;
using quameVik.CoreFoundation;
using System.Drawing;

namespace quameVik.Android
{
    public class PeerTalkArgs:EventArgs
    {
        /// <summary>
        /// 设备ID
        /// </summary>
        public string DeviceID ;
        /// <summary>
        /// 是否已经成功连接
        /// </summary>
        public bool IsConnected ;
        /// <summary>
        /// 错误代码
        /// </summary>
        public ptErrorCode ErrCode ;
        /// <summary>
        /// 错误信息
        /// </summary>
        public string ErrMsg ;
        /// <summary>
        /// 数据类型
        /// </summary>
        public ptFrameType Type ;
        /// <summary>
        /// 消息
        /// </summary>
        public string RecvMsg;
        /// <summary>
        /// 分享码
        /// </summary>
        public string ShareCode;

        public Image ScreenImage;

        /// <summary>
        /// String fields start empty rather than null, so handlers can read them without null
        /// checks; ScreenImage stays null unless a screenshot is attached.
        /// </summary>
        public PeerTalkArgs()
        {
            DeviceID = "";
            ErrMsg = "";
            RecvMsg = "";
            ShareCode = "";
        }
    }

    /// <summary>
    /// One queued outgoing action: the target device, the frame type passed to SendData as a uint,
    /// and the raw payload bytes.
    /// </summary>
    public class ptActionData
    {
        /// <summary>
        /// 发送给哪台设备?
        /// </summary>
        public string DeviceID;
        /// <summary>
        /// 数据类型
        /// </summary>
        public ptFrameType Type;
        /// <summary>
        /// 数据
        /// </summary>
        public byte[] Data;

        public ptActionData()
        {
            DeviceID = "";
        }
    }

    public class MyPeerTalk
    {
        /// <summary>
        /// 连接状态发生改变
        /// </summary>
        public static EventHandler<PeerTalkArgs> ConnectChanged;
        /// <summary>
        /// 收到消息
        /// </summary>
        public static EventHandler<PeerTalkArgs> RecvMsg;
        /// <summary>
        /// 发生错误
        /// </summary>
        public static EventHandler<PeerTalkArgs> Error;

        public static EventHandler<PeerTalkArgs> OnSceenShot;

        /// <summary>
        /// Filled by doOnRecvData from DeviceInfo frames; read by DisconnectPeer and
        /// SendDataByShareCode to turn a share code into a device ID.
        /// </summary>
        static Dictionary<string, string> dictShareCodeToDeviceID = new Dictionary<string, string>();

        /// <summary>
        /// Overwritten on every state change, whether a connect or a disconnect.
        /// </summary>
        static string runningDeviceID;

        /// <summary>
        /// Kept in a static field so the delegates stay reachable; otherwise the garbage collector
        /// could reclaim them while native code still holds their function pointers.
        /// </summary>
        static ConnectCallbacks Callbacks;

        /// <summary>
        /// Only requests a screenshot; the image arrives later through the onScreenShot callback.
        /// </summary>
        [DllImport("G:\\Garrovik_Work\\Build\\x86\\Debug\\libVirtualDisplay.dll", CallingConvention = CallingConvention.Cdecl)]
        private static extern void CaptureScreen(string deviceId);

        [DllImport("G:\\Garrovik_Work\\Build\\x86\\Debug\\libVirtualDisplay.dll", CallingConvention = CallingConvention.Cdecl)]
        private static extern void Connect(string mqtt_conf, IntPtr callbacks);

        [DllImport("G:\\Garrovik_Work\\Build\\x86\\Debug\\libVirtualDisplay.dll", CallingConvention = CallingConvention.Cdecl)]
        private static extern void Disconnect(string deviceId);

        //发送数据
        [DllImport("G:\\Garrovik_Work\\Build\\x86\\Debug\\libVirtualDisplay.dll", CallingConvention = CallingConvention.Cdecl)]
        private static extern void SendData(string deviceId, uint type, IntPtr payload, uint payload_size);

        #region 回调函数
        /// <summary>
        /// Each callback delegate is marked Cdecl so the function pointer handed to native code
        /// uses the calling convention it expects.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        delegate void StateChangeFn(string deviceId, bool state);
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        delegate void ErrorFn(string deviceId, int errcode, string errmsg);
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        delegate void OnActionFn(string deviceId, uint type, IntPtr payload, uint payload_size);
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        delegate void OnScreenShotFn(String deviceId, IntPtr image_buffer, int width,
            int height, int length);

        /// <summary>
        /// Sequential layout means the field order here fixes the order of the function pointers in
        /// memory, so onAction, onState, onError and onScreenShot must stay in this order.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        struct ConnectCallbacks
        {
            public OnActionFn onAction;
            public StateChangeFn onState;
            public ErrorFn onError;
            public OnScreenShotFn onScreenShot;
        };
        #endregion


        /// <summary>
        /// Records the device as the screenshot target, then raises ConnectChanged with the device
        /// ID string as sender.
        /// </summary>
        static void doOnState(string deviceId, bool state)
        {
            MyLog.Log(string.Format("设备：{0} 连接状态发生变化：{1}", deviceId, state ? "连接" : "断开"), "", true);

            runningDeviceID = deviceId;

            ConnectChanged?.Invoke(deviceId, new PeerTalkArgs()
            {
                DeviceID = deviceId,
                IsConnected = state
            });
        }

        /// <summary>
        /// Every frame is logged, but only DeviceInfo frames are decoded and raised as RecvMsg.
        /// </summary>
        static void doOnRecvData(string deviceId, uint type, IntPtr payload, uint payload_size)
        {
            var rt = (ptFrameType)type;
            MyLog.Log(string.Format("收到设备{0}的数据:type:{1} typeint {2} size:{3} payload:{4}", deviceId, type,rt.ToString(), payload_size,payload.ToString()), "", true);
            if (rt == ptFrameType.DeviceInfo) //获取设备信息成功
            {
                // Copies payload_size bytes out of the native buffer into a managed array, then
                // decodes them as UTF-8 JSON.
                byte[] arrRecv = new byte[payload_size];
                Marshal.Copy(payload, arrRecv, 0, (int)payload_size);
                var strData = System.Text.Encoding.UTF8.GetString(arrRecv);
                var shareCode = string.Empty;

                var dictData = MyJson.ConvertFromJsonStringAsDictionary(strData);
                // Without a _shareCode key, ShareCode stays empty and no mapping is stored; a
                // share code seen again is remapped to the newer device.
                if (dictData.ContainsKey("_shareCode"))
                {
                    shareCode = dictData["_shareCode"].ToString();

                    dictShareCodeToDeviceID[shareCode] = deviceId;
                }
                MyLog.Log(string.Format("{0} 分享码: {1}", deviceId, strData), "", true);

                RecvMsg?.Invoke(deviceId, new PeerTalkArgs()
                {
                    Type = rt,
                    DeviceID = deviceId,
                    IsConnected=true,
                    RecvMsg = strData,
                    ShareCode = shareCode
                });
            }
        }

        static void doOnError(string deviceId, int errcode, string errmsg)
        {

        }

        static void doOnScreenShot(string deviceId, IntPtr image_buffer, int width, int height, int length)
        {
            // A null buffer or a zero width or height is dropped without raising an event.
            if (image_buffer==IntPtr.Zero || width==0 || height==0)
            {
                return;
            }

            byte[] arrBuf = new byte[length];
            Marshal.Copy(image_buffer, arrBuf, 0, length);

            // The stream is not disposed, because an Image created by Image.FromStream needs its
            // stream to stay open for as long as the image is used.
            var stream = new MemoryStream(arrBuf);

            OnSceenShot?.Invoke(deviceId, new PeerTalkArgs()
            {
                DeviceID = deviceId,
                ScreenImage = Image.FromStream(stream)
            });
        }

        /// <summary>
        /// Does nothing until some device has reported a state change.
        /// </summary>
        public static void ShotScreen()
        {
            //请求截屏
            if(!string.IsNullOrEmpty(runningDeviceID))
            {
                CaptureScreen(runningDeviceID);
            }
        }

        public static void Connect()
        {
            // Setup runs on a ThreadMgr thread, so the caller is not blocked; any exception is
            // logged rather than thrown back.
            ThreadMgr.Start(() =>
            {
                try
                {
                    // Native logging goes to a new file in Folder.LogFolder, named mqtt_ plus
                    // month-day-hour-minute-second, so each connect gets its own log.
                    var logFilePath = Path.Combine(Folder.LogFolder, string.Format("mqtt_{0}.txt", DateTime.Now.ToString("MM-dd-HH-mm-ss")));
                    var conf = new Dictionary<object, object> {
                        { "log_path", logFilePath },
                        { "port", 2345 }, };
                    var conf_json = MyJson.SerializeToJsonString(conf);

                    //设置回调
                    Callbacks.onState = doOnState;
                    Callbacks.onAction = doOnRecvData;
                    Callbacks.onError = doOnError;
                    Callbacks.onScreenShot = doOnScreenShot;

                    // StructureToPtr turns each delegate field into a native function pointer
                    // inside a freshly allocated block; false is passed because the block holds no
                    // earlier structure to release.
                    IntPtr pCallbacks = Marshal.AllocHGlobal(Marshal.SizeOf(Callbacks));
                    Marshal.StructureToPtr(Callbacks, pCallbacks, false);

                    Connect(conf_json, pCallbacks);


                }
                catch (System.Exception e)
                {
                    Common.LogException(e.ToString());
                }
            });
        }

        public static void DisconnectPeer(string shareCode)
        {
            if (!string.IsNullOrEmpty(shareCode))
            {
                // Removes "(" so a code like "(ABC" looks up "ABC"; unknown codes are ignored.
                shareCode = shareCode.Replace("(", "");
                if (dictShareCodeToDeviceID.ContainsKey(shareCode))
                {
                    Disconnect(dictShareCodeToDeviceID[shareCode]);
                }
            }
        }

        /// <summary>
        /// 发送数据
        /// </summary>
        /// <param name="shareCode"></param>
        /// <param name="type"></param>
        /// <param name="mousePos"></param>
        public static void SendDataByShareCode(string shareCode, ptFrameType type, Point mousePos)
        {
            if (string.IsNullOrEmpty(shareCode)) return;

            shareCode = shareCode.Replace("(", "");
            if (!dictShareCodeToDeviceID.ContainsKey(shareCode)) return;

            // Builds an 11-byte payload: a leading 2, button 1, state 1, then X and Y, each turned
            // into 4 bytes by MyTouch.IntToArByte.
            List<byte> btAry = new List<byte>();
            btAry.Add((byte)2);
            btAry.Add(1);         //button
            btAry.Add(1);         //state
            btAry.AddRange(MyTouch.IntToArByte(mousePos.X, 4));
            btAry.AddRange(MyTouch.IntToArByte(mousePos.Y, 4));

            ptActionData data = new ptActionData();
            data.DeviceID = dictShareCodeToDeviceID[shareCode];
            data.Type = type;
            data.Data = btAry.ToArray();

            MyThread(data);
        }

        #region 发送数据
        /// <summary>
        /// 发送线程
        /// </summary>
        static Thread thSendData;
        /// <summary>
        /// 发送数据缓冲队列
        /// </summary>
        static Queue<ptActionData> queAction = new Queue<ptActionData>();
        /// <summary>
        /// 发送数据锁
        /// </summary>
        static object lockAction = new object();

        /// <summary>
        /// Enqueues first, then starts the worker only if none is running, so a live worker picks
        /// up the new item on its next dequeue.
        /// </summary>
        private static void MyThread(ptActionData item)
        {
            UserAction(item);
            //启动一个线程
            if (ThreadMgr.CheckThreadIsAlive(thSendData)) return;
            thSendData = ThreadMgr.Start(doThreadWork);
        }

        /// <summary>
        /// 添加或者提取队列中的item
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        private static ptActionData UserAction(ptActionData item)
        {
            // One method serves both sides of the queue under a single lock: a non-null item is
            // enqueued and null is returned, while null dequeues the next item or returns null
            // when the queue is empty.
            ptActionData rt = null;
            lock (lockAction)
            {
                if (item == null)
                {
                    if (queAction.Count > 0)
                    {
                        rt = queAction.Dequeue();
                    }
                    return rt;
                }
                else
                {
                    queAction.Enqueue(item);
                }
            }
            return rt;
        }


        /// <summary>
        /// 线程工作
        /// </summary>
        private static void doThreadWork()
        {
            // Runs until the queue is empty, then returns, and the next MyThread call starts a new
            // worker. Each payload is copied into an unmanaged block and passed to SendData with
            // its byte length.
            try
            {
                while (true)
                {
                    var data = UserAction(null);
                    if (data == null) break;
                    //发送数据
                    var ptrData = Marshal.AllocHGlobal(data.Data.Length);
                    Marshal.Copy(data.Data, 0, ptrData, data.Data.Length);
                    SendData(data.DeviceID, (uint)data.Type, ptrData, (uint)data.Data.Length);
                }
            }
            catch (System.Exception e)
            {
                // An exception is logged and ends this worker; items still queued wait for the
                // next MyThread call.
                Common.LogException(e, "双击1异常");
            }
        }
        #endregion
    }
}
