/*
 * Keeps devices reachable through the push server alive by pinging them on a background thread,
 * and drops those not re-registered in time. Each tracked device has a counter that AddDevice
 * resets to 0 and that every pass of threadMgr raises by 1. Once the counter reaches
 * PingDeviceOfflineExpire, the device is removed and no longer pinged. The static CanSendPushPing
 * flag pauses the pings but not the counting, so devices still expire while it is false. Start
 * must be called for the loop to run, and RefreshDevice pings the current devices once on demand.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Threading;
using quameVik.CoreFoundation;
using NLog;

namespace quameVik.Android
{
    public class DevicePushPingMgr
    {
        private AirPushConfig mConfig;
        private AirSocket mSocket;
        private Thread mThread;
        /// <summary>
        /// Maps each device to the number of loop passes since it was last added; it is read and
        /// written under lockObj.
        /// </summary>
        private Dictionary<AirDevice, int> dicPingTimer;
        public static bool CanSendPushPing = true;

        /// <summary>
        /// Created by the first AddDevice, RemoveDevice or RefreshDevice. threadMgr only locks it
        /// after the dictionary has an entry, and only AddDevice puts entries there.
        /// </summary>
        private object lockObj;

        public DevicePushPingMgr(AirPushConfig config, AirSocket socket)
        {
            this.mConfig = config;
            this.mSocket = socket;
            this.dicPingTimer = new Dictionary<AirDevice, int>();
        }
        public void RefreshDevice()
        {
            // Pings every tracked device at once, with no delay between sends, unlike the paced
            // loop in threadMgr; like it, it pings a snapshot of the keys taken under the lock.
            if (lockObj == null)
                lockObj = new object();
            List<AirDevice> list;
            lock (lockObj)
                list = this.dicPingTimer.Select(x => x.Key).ToList();
            foreach (var dev in list)
            {
                mSocket.SendPushPingToServer(dev);
                NLog.Logger log = LogManager.GetCurrentClassLogger();
                log.Debug("ping 设备 {0}",dev.Name);
            }
        }
        /// <summary>
        /// Does nothing while an earlier thread is still alive, so repeated calls never start a
        /// second loop. IsBackground lets the process exit without stopping it.
        /// </summary>
        public void Start()
        {
            if (this.mThread == null || !this.mThread.IsAlive)
            {
                this.mThread = new Thread(threadMgr);
                this.mThread.IsBackground = true;
                this.mThread.Start();
            }
        }
        /// <summary>
        /// Waits in 100 ms steps until the thread has ended, so after Stop returns no pass is still
        /// running and Start can begin a fresh one.
        /// </summary>
        public void Stop()
        {
            if (this.mThread != null)
            {
                this.mThread.Abort();
                while (this.mThread.IsAlive)
                    Thread.Sleep(100);
                this.mThread = null;
            }
        }
        private void threadMgr()
        {
            while (true)
            {
                if (this.dicPingTimer.Count > 0)
                {
                    // Takes a snapshot of the keys, because removing an entry while enumerating
                    // the dictionary itself would throw; AddDevice and RemoveDevice may run on other
                    // threads meanwhile, so the snapshot and each count are taken under their lock.
                    List<AirDevice> list;
                    lock (lockObj)
                        list = this.dicPingTimer.Select(x => x.Key).ToList();
                    foreach (var dev in list)
                    {
                        lock (lockObj)
                        {
                            if (!this.dicPingTimer.ContainsKey(dev))
                                continue;
                            this.dicPingTimer[dev]++;
                            if (dicPingTimer[dev] >= mConfig.PingDeviceOfflineExpire)
                            {
                                // RemoveDevice takes lockObj again on the same thread, which
                                // Monitor allows. With PingDeviceOfflineExpire 3, a device that is
                                // not re-added is removed on its third pass.
                                this.RemoveDevice(dev);
                            }
                        }
                    }
                    // While pings are paused, the loop still sleeps one interval per pass, so the
                    // counters keep advancing at a steady pace.
                    if (!CanSendPushPing)
                    {
                        Thread.Sleep(mConfig.PingDeviceInterval * 1000);
                        continue;
                    }
                    // A fresh snapshot leaves out devices just removed. A pass sleeps after every
                    // ping, so it lasts about device count times interval. For example, 2 devices
                    // at 5 s make a 10 s pass, and with expire 3 a silent device is dropped after
                    // about 30 s.
                    lock (lockObj)
                        list = this.dicPingTimer.Select(x => x.Key).ToList();
                    foreach (var dev in list)
                    {
                        mSocket.SendPushPingToServer(dev);
                        //再这里睡眠看作是 发送指令之后到下一次发送之前的一个延时，可避免手机卡顿，一次性发送太多命令
                        Thread.Sleep(mConfig.PingDeviceInterval * 1000);
                    }
                }
                else
                {
                    Thread.Sleep(1000);
                }
            }
        }
        /// <summary>
        /// Registering a known device resets its counter to 0, which is how a device stays tracked.
        /// The push connection check runs after the lock is released.
        /// </summary>
        public void AddDevice(AirDevice dev)
        {
            if (lockObj == null)
                lockObj = new object();
            lock (lockObj)
            {
                if (!this.dicPingTimer.ContainsKey(dev))
                    this.dicPingTimer.Add(dev, 0);
                else
                    this.dicPingTimer[dev] = 0;
            }

            //这里不仅仅是这里需要走推送连接 PUSH GOOGLE 端 才发送 准备连接的
            this.mSocket.checkPushConnect(dev);

        }
        public void RemoveDevice(AirDevice dev)
        {
            if (lockObj == null)
                lockObj = new object();
            lock (lockObj)
            {
                if (this.dicPingTimer.ContainsKey(dev))
                    this.dicPingTimer.Remove(dev);
            }
        }
    }
}
