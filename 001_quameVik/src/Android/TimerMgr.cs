/*
 * Wraps System.Timers.Timer with a name, a repeat limit, an optional first-tick delay and timing
 * helpers, and keeps a static name-to-timer registry. TimerMgr.Create builds a timer, attaches an
 * Elapsed handler that handles the delayed first tick, counts ticks and stops at the limit,
 * registers the timer and optionally starts it. Each registry change or lookup goes through
 * OperateTimer under one static lock, and Stop, Dispose and DisposeAll act on timers by name
 * through it. Log writes to a daily file only when test mode, ShowLog or the caller's printLog
 * flag asks for it.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// Ticks are raised on thread-pool threads by System.Timers.Timer, so the Elapsed handler set
    /// up in TimerMgr.Create can run concurrently with calls made from other threads.
    /// </summary>
    public class skTimer : System.Timers.Timer
    {
        /// <summary>
        /// Only UpdateInterval takes this lock. Start, stop and the counters are not guarded by it.
        /// </summary>
        protected object mLocker = new object();

        /// <summary>
        /// timer name
        /// </summary>
        private string name = string.Empty;
        public string Name { get => name; set => name = value; }

        /// <summary>
        /// set if you want to limit the number of times we run!
        /// 如果您想限制我们运行的次数，请设置此项！
        /// </summary>
        private int maxLoop = -1;
        /// <summary>
        /// Only values above zero limit the run; the default -1 and the 0 that Create passes by
        /// default both mean unlimited.
        /// </summary>
        public int MaxLoop { get => maxLoop; set => maxLoop = value; }

        private int currentLoop = 0;
        /// <summary>
        /// Incremented by the Elapsed handler in TimerMgr.Create before the callback runs, and
        /// reset to zero by StartTimer.
        /// </summary>
        public int CurrentLoop { get => currentLoop; set => currentLoop = value; }

        /// <summary>
        /// Resets the tick count and start time before starting, so every restart begins a new
        /// MaxLoop budget and a new TimePass measurement.
        /// </summary>
        public void StartTimer()
        {
            TimerMgr.Log(string.Format("Start, current loop : {0} - max loop : {1} - TimerName : {2} - DelayStart : {3}", CurrentLoop, MaxLoop, Name, DelayStart), true);
            CurrentLoop = 0;

            TimeStart = DateTime.Now;
            this.Start();
        }

        public void StopTimer()
        {
            TimerMgr.Log(string.Format("Stop, current loop : {0} - max loop : {1} - TimerName : {2} - DelayStart : {3}", CurrentLoop, MaxLoop, Name, DelayStart), true);
            this.Stop();
        }

        /// <summary>
        /// Stops and disposes this instance, but does not remove it from the TimerMgr registry.
        /// </summary>
        public void Release()
        {
            TimerMgr.Log(string.Format("Dispose, current loop : {0} - max loop : {1} - TimerName : {2} - DelayStart : {3}", CurrentLoop, MaxLoop, Name, DelayStart), true);
            StopTimer();
            this.Dispose();
        }

        DateTime mTimerStart = DateTime.Now;
        /// <summary>
        /// Set by StartTimer and by Create's auto-start, and read by TimePass.
        /// </summary>
        public DateTime TimeStart
        {
            get
            {
                return mTimerStart;
            }
            set
            {
                mTimerStart = value;
            }
        }

        /// <summary>
        /// Seconds since TimeStart in local time. Example: started at 10:00:00.0 and read at
        /// 10:00:02.5 gives 2.5.
        /// </summary>
        public double TimePass
        {
            get
            {
                var timeNow = DateTime.Now;

                var timeRes = timeNow.Subtract(TimeStart);
                return timeRes.TotalSeconds;
            }
        }

        private double mDelayStart = 0;
        /// <summary>
        /// s
        /// </summary>
        public double DelayStart { get => mDelayStart; set => mDelayStart = value; }

        /// <summary>
        /// True from creation until the first tick when delayStart &gt; 0. The first tick clears it
        /// and switches Interval to IntervalTime.
        /// </summary>
        bool mIsDelayStart = false;
        public bool IsDelayStart { get => mIsDelayStart; set => mIsDelayStart = value; }

        /// <summary>
        /// Tick period in seconds; Interval holds the same period in milliseconds once any start
        /// delay has passed.
        /// </summary>
        double mIntervalTime = 0;
        public double IntervalTime { get => mIntervalTime; set => mIntervalTime = value; }

 
        /// <summary>
        /// 更新间隔时间
        /// </summary>
        /// <param name="intervalTime"></param>
        public void UpdateInterval(double intervalTime, bool autoStartTimer = true)
        {
            // Serializes concurrent interval changes on this timer so that the stop, set and start
            // steps of one call are not mixed with another's.
            lock (mLocker)
            {
                TimerMgr.Log(string.Format("Update timer interval - current loop : {0} - max loop : {1} - TimerName : {2} - DelayStart : {3}", CurrentLoop, MaxLoop, Name, DelayStart), true);

                // For an unchanged interval the timer is only restarted when autoStartTimer is
                // true, which also resets CurrentLoop. A changed interval below always restarts
                // the timer, whatever autoStartTimer is.
                if (IntervalTime == intervalTime)
                {
                    if (autoStartTimer)
                    {
                        StartTimer();
                    }

                    return;
                }

                StopTimer();

                IntervalTime = intervalTime;

                // Seconds are converted to the milliseconds that System.Timers.Timer expects, so
                // 1.5 becomes 1500.
                this.Interval = intervalTime * 1000d;
                StartTimer();
            }
        }
    }

    /// <summary>
    /// 定时器管理
    /// </summary>
    public class TimerMgr
    {
        /// <summary>
        /// 锁
        /// </summary>
        private static object mLocker = new object();
        /// <summary>
        /// 定时器集合字典，可维护多个定时器
        /// </summary>
        private static Dictionary<string, skTimer> dictTimer = new Dictionary<string, skTimer>();
        /// <summary>
        /// 定时器集合字典
        /// </summary>
        public static Dictionary<string, skTimer> DictTimer { get => dictTimer; }

        /// <summary>
        /// 记录日志
        /// </summary>
        /// <param name="strMsg">显示的消息</param>
        /// <param name="printLog">是否打印log</param>
        public static void Log(string strMsg, bool printLog = false)
        {
            // 非测试环境直接退出
            if (!MyLog.IsTestMode && !MyLog.ShowLog && !printLog)
                return;

            // One file per calendar day in the log folder, named TimerMgr followed by the day's
            // date and .txt, so every call on the same day appends to the same file.
            var logFilePath = System.IO.Path.Combine(quameVik.CoreFoundation.Folder.LogFolder, "TimerMgr" + DateTime.Now.ToString("yyyy-MM-dd")) + ".txt";
            string content = string.Format("[{0}] {1}\r\n", DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss.fff"), strMsg);
            quameVik.CoreFoundation.Common.CallWriteLog(logFilePath, content);
        }

        /// <summary>
        /// 捕获异常
        /// </summary>
        /// <param name="exMsg">异常详情</param>
        /// <param name="funcTitle">函数标题</param>
        public static void LogException(string exMsg, string funcTitle = "")
        {
            // Without a title the message is logged as is; with one it is prefixed as
            // "title:message".
            if (string.IsNullOrEmpty(funcTitle))
            {
                Log(exMsg);
            }
            else
            {
                Log($"{funcTitle}:{exMsg}");
            }
        }

        /// <summary>
        /// 捕获异常
        /// </summary>
        /// <param name="ex">异常</param>
        /// <param name="funcTitle">函数标题</param>
        public static void LogException(Exception ex, string funcTitle = "")
        {
            LogException(ex.ToString(), funcTitle);
        }

        /// <summary>
        /// 操作定时器
        /// </summary>
        /// <param name="op">操作类型</param>
        /// <param name="timerName">定时器名</param>
        /// <param name="timer">定时器实例</param>
        /// <returns>定时器实例或bool结果</returns>
        static private object OperateTimer(TimerOP op, string timerName, skTimer timer = null)
        {
            // Stays null for Dispose, Clear, an unknown name, an Add with a null timer, or any
            // exception. Only Add, Get and Stop return an skTimer.
            object res = null;

            string logHeader = $"OperateTimer_{op.ToString()}_{timerName} >> ";

            // The outer try and finally make sure the start and end of each operation are logged
            // even if taking the lock or logging throws.
            try
            {
                Log(logHeader + "thread start...");

                // A single static lock serializes every registry read and write, so concurrent
                // Create, Stop and Dispose calls see a consistent dictionary.
                lock (mLocker)
                {
                    Log(logHeader + $"get lock...");

                    try
                    {
                        switch (op)
                        {
                            case TimerOP.Add:
                                if (timer != null)
                                {
                                    // The indexer overwrites an existing entry of the same name,
                                    // and the replaced timer is not stopped here.
                                    TimerMgr.dictTimer[timerName] = timer;
                                    res = timer;
                                }
                                break;
                            case TimerOP.Get:
                                if (TimerMgr.dictTimer.ContainsKey(timerName))
                                {
                                    res = TimerMgr.dictTimer[timerName];
                                }
                                break;
                            case TimerOP.Stop:
                                if (TimerMgr.dictTimer.ContainsKey(timerName))
                                {
                                    timer = TimerMgr.dictTimer[timerName];
                                    timer.StopTimer();
                                    res = timer;
                                }
                                break;
                            case TimerOP.Dispose:
                                if (TimerMgr.dictTimer.ContainsKey(timerName))
                                {
                                    timer = TimerMgr.dictTimer[timerName];
                                    // The entry is removed before the timer is stopped and
                                    // disposed, so a lookup made after this call no longer finds
                                    // it.
                                    TimerMgr.dictTimer.Remove(timerName);

                                    timer.StopTimer();
                                    timer.Dispose();
                                }
                                break;
                            case TimerOP.Clear:
                                // Each timer is stopped and disposed inside the loop, and the
                                // dictionary is cleared only after the loop because it cannot be
                                // modified while being enumerated.
                                foreach (var tmr in TimerMgr.dictTimer.Values)
                                {
                                    tmr.StopTimer();
                                    tmr.Dispose();
                                }

                                TimerMgr.dictTimer.Clear();

                                break;
                            default:
                                break;
                        }
                    }
                    catch (Exception ex)
                    {
                        LogException(ex, "OperateTimer");
                    }
                    finally
                    {
                        Log(logHeader + $"unlock.");
                    }
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "OperateTimer_Outer");
            }
            finally
            {
                Log(logHeader + "thread end.");
            }

            return res;
        }

        /// <summary>
        /// 检测是否仍在运行
        /// </summary>
        /// <param name="tmrName"></param>
        /// <returns></returns>
        static public bool CheckTimerIsAlive(string tmrName)
        {
            bool isAlive = false;

            //检测是否存在 
            object tmrObj = OperateTimer(TimerOP.Get, tmrName);
            // A name that is missing or was disposed yields null, so it counts as not alive;
            // otherwise the timer's Enabled flag decides.
            if (tmrObj != null && tmrObj is skTimer)
            {
                isAlive = (tmrObj as skTimer).Enabled;
            }

            return isAlive;
        }

        /// <summary>
        /// 检查线程是否已停止
        /// </summary>
        /// <param name="threadName"></param>
        /// <returns></returns>
        static public bool CheckTimerIsStop(string threadName)
        {
            return !CheckTimerIsAlive(threadName);
        }

        /// <summary>
        /// 检测是否仍在运行
        /// </summary>
        /// <param name="thd"></param>
        /// <returns></returns>
        static public bool CheckTimerIsAlive(skTimer thd)
        {
            // Looks only at the instance's Enabled flag and does not consult the registry.
            return !CheckTimerIsStop(thd);
        }

       
        /// <summary>
        /// 检查线程是否已停止
        /// </summary>
        /// <param name="tmr"></param>
        /// <returns></returns>
        static public bool CheckTimerIsStop(skTimer tmr)
        {
            bool isStop = false;
            // A null timer counts as stopped, as does one whose Enabled flag is false because it
            // was stopped, disposed or hit MaxLoop.
            if (tmr == null || !tmr.Enabled)
            {
                isStop = true;
            }

            return isStop;
        }

        /// <summary>
        /// 停止消息回调的线程
        /// </summary>
        /// <param name="tmrName">线程名</param>
        static public void Stop(string tmrName)
        {
            OperateTimer(TimerOP.Stop, tmrName);
        }

        /// <summary>
        /// 停止消息回调的线程
        /// </summary>
        /// <param name="tmr">线程实例</param>
        static public void Stop(skTimer tmr)
        {
            if (tmr == null)
            {
                return;
            }

            // Acts on the registered timer with this name, which is not necessarily the passed
            // instance if another timer was registered under the same name.
            OperateTimer(TimerOP.Stop, tmr.Name);
        }

        /// <summary>
        /// 释放消息回调的线程
        /// </summary>
        /// <param name="tmrName">线程名</param>
        static public void Dispose(string tmrName)
        {
            OperateTimer(TimerOP.Dispose, tmrName);
        }

        /// <summary>
        /// 释放消息回调的线程
        /// </summary>
        /// <param name="tmr">线程实例</param>
        static public void Dispose(skTimer tmr)
        {
            if (tmr == null)
            {
                return;
            }

            OperateTimer(TimerOP.Dispose, tmr.Name);
        }

        /// <summary>
        /// 清空所有正在运行的业务
        /// </summary>
        static public void DisposeAll()
        {
            OperateTimer(TimerOP.Clear, string.Empty);
        }

        /// <summary>
        /// timerInterval and delayStart are in seconds. repeatCount of 0 or less means unlimited.
        /// callbackImediateliy runs the handler once on the calling thread in addition to the timed
        /// ticks.
        /// </summary>
        static public skTimer Create(double timerInterval, System.Threading.ThreadStart handle, string timerName = "", int repeatCount = 0, double delayStart = 0, bool autoStart = true, bool callbackImediateliy = false)
        {
            skTimer tmr = null;

            try
            {
                // A null callback returns null without creating or registering anything.
                if (handle == null)
                {
                    LogException($"The callback function could not be empty.", "Start");
                    return tmr;
                }

                // An empty or already registered name is replaced with a generated unique one, so
                // Create never overwrites an existing entry. The returned timer's Name is the one
                // actually used.
                if (string.IsNullOrEmpty(timerName) || TimerMgr.dictTimer.ContainsKey(timerName))
                {
                    var target = string.Empty;
                    var methodName = string.Empty;
                    if (handle.Target != null)
                    {
                        target = handle.Target.GetType().FullName;
                    }
                    if (handle.Method != null)
                    {
                        methodName = handle.Method.Name;
                    }
                    // Generated name is the callback target's type name, the method name and the
                    // first 8 hex digits of a new GUID, joined by underscores.
                    timerName = $"{target}_{methodName}_{Guid.NewGuid().ToString("N").Substring(0, 8)}";
                }

                // With a delay the first tick fires after delayStart seconds, and after that every
                // timerInterval seconds. Example: delayStart=2, interval=5 gives ticks at 2s, 7s,
                // 12s and so on.
                tmr = new skTimer()
                {
                    Name = timerName,
                    IntervalTime = timerInterval,
                    Interval = (delayStart > 0 ? delayStart : timerInterval) * 1000d, // 毫秒
                    MaxLoop = repeatCount,
                    DelayStart = delayStart,
                    IsDelayStart = delayStart > 0,
                };

                Log($"Create, current loop : {tmr.CurrentLoop} - max loop : {tmr.MaxLoop} - TimerName : {tmr.Name} - DelayStart : {tmr.DelayStart}", true);

                // The handler closes over tmr and handle, so each timer keeps its own counters and
                // callback.
                tmr.Elapsed += (s, a) =>
                {
                    try
                    {
                        // First tick after a delay: the timer is stopped and restarted with the
                        // regular interval, because the initial Interval held the delay rather
                        // than the period.
                        if(tmr.IsDelayStart)
                        {
                            tmr.IsDelayStart = false;
                            tmr.Stop();
                            tmr.Interval = tmr.IntervalTime * 1000d;
                            tmr.Start();

                            TimerMgr.Log($"Start, current loop : {tmr.CurrentLoop} - max loop : {tmr.MaxLoop} - TimerName : {tmr.Name} - DelayStart : {tmr.DelayStart}", false);
                        }

                        // 记录回调次数
                        tmr.CurrentLoop++;

                        // Example with MaxLoop=3: the third tick makes CurrentLoop 3, which stops
                        // the timer, and the handler still runs for that tick, so it runs three
                        // times. The stopped timer stays registered.
                        if (tmr.MaxLoop > 0 && tmr.CurrentLoop >= tmr.MaxLoop)
                        {
                            // 停止线程，自动销毁
                            tmr.StopTimer();

                            TimerMgr.Log($"Stop, current loop : {tmr.CurrentLoop} - max loop : {tmr.MaxLoop} - TimerName : {tmr.Name} - DelayStart : {tmr.DelayStart}", false);
                        }

                        TimerMgr.Log($"Callback, current loop : {tmr.CurrentLoop} - max loop : {tmr.MaxLoop} - TimerName : {tmr.Name} - DelayStart : {tmr.DelayStart}", false);
                        // Exceptions from the callback are caught and logged below, so one failing
                        // tick does not prevent the next.
                        handle();
                    }
                    catch (Exception ex)
                    {
                        TimerMgr.LogException(ex, $"{timerName}");
                    }
                };

                // Registration happens before any start, so the timer can already be found by name
                // when its first tick fires.
                OperateTimer(TimerOP.Add, timerName, tmr);

                // With autoStart false the timer is registered but idle until StartTimer,
                // UpdateInterval or Start is called.
                if (autoStart)
                {
                    tmr.TimeStart = DateTime.Now;
                    tmr.Start();
                }

                // This extra call runs synchronously, is not counted in CurrentLoop, and is not
                // wrapped in the tick handler's try, so an exception from it is caught by the
                // outer catch.
                if (callbackImediateliy)
                {
                    handle();
                }
            }
            catch (Exception ex)
            {
                LogException(ex, $"Create");
            }

            // Null if handle was null or if an exception occurred before the timer was
            // constructed; otherwise the created, registered timer.
            return tmr;
        }
    }

}
