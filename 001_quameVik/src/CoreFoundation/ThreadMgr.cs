/*
 * Keeps a static registry of named background threads, starts threads through wrappers that
 * register them and remove themselves when their delegate ends, and aborts them by name or by
 * instance. Start and StartWithPara pick a free name, build a wrapped thread and add it through
 * ThreadPoolOP while holding lockChess. Abort and AbortAll take entries out of the registry, then
 * hand the threads to ThreadRemove, which calls Thread.Abort. The CheckThread methods answer
 * whether a name is still registered and, for a Thread instance, whether it is in the Stopped
 * state. Logging stays off until ShowLog is set to true.
 */
using System;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 线程池管理类
    /// </summary>
    public class ThreadMgr
    {
        // 同步锁
        private static readonly object lockChess = new object();
        #region 维护线程池

        /// <summary>
        /// Registry of managed threads keyed by thread name. Every read or write of it is meant to
        /// happen under lockChess.
        /// </summary>
        private static Dictionary<string, Thread> _DictThread = new Dictionary<string, Thread>();

        /// <summary>
        /// 线程信息
        /// </summary>
        public static Dictionary<string, Thread> DictThread
        {
            // The getter returns the same dictionary instance that ThreadPoolOP and the start
            // wrappers change, and it takes no lock.
            [MethodImpl(MethodImplOptions.NoInlining)]

            get { return _DictThread; }
        }

        /// <summary>
        /// Off by default, so Log returns at once and writes nothing until ShowLog is set to true.
        /// </summary>
        private static bool m_showLog = false;
        /// <summary>
        /// 是否显示日志
        /// </summary>
        public static bool ShowLog
        {
            [MethodImpl(MethodImplOptions.NoInlining)]

            get
            {
                return m_showLog;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_showLog = value;
            }
        }
        /// <summary>
        /// 打印调试信息
        /// </summary>
        /// <param name="strMsg"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Log(string strMsg)
        {
            if (ShowLog == false)
            {
                return;
            }
            // The file name carries the current date as yyyy-MM-dd, so entries go to one file per
            // calendar day under Folder.LogFolder, named ThreadMgr_ plus the date plus .log.
            string strLogFileFullPath = System.IO.Path.Combine(Folder.LogFolder, $"ThreadMgr_{DateTime.Now.ToString("yyyy-MM-dd")}") + ".log";

            // Each entry is prefixed with a bracketed timestamp to the second before it is handed
            // to Common.CallWriteLog.
            var logMsg = $"[{DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")}] - {strMsg}";
            Common.CallWriteLog(strLogFileFullPath, logMsg);
        }
        /// <summary>
        /// 异常信息
        /// </summary>
        /// <param name="exMsg"></param>
        /// <param name="funcTitle"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogException(string exMsg, string funcTitle = "")
        {
            // With no title the message is logged unchanged; otherwise the title and the word
            // exception! come first, with the message on the next line.
            if (string.IsNullOrEmpty(funcTitle) == true)
            {
                Log(exMsg);
                return;
            }
            Log(string.Format("{0} exception!\r\n{1}", funcTitle, exMsg));
        }
        /// <summary>
        /// 异常信息
        /// </summary>
        /// <param name="ex"></param>
        /// <param name="funcTitle"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogException(Exception ex, string funcTitle = "")
        {
            // Uses ex.ToString(), so the exception type, message and stack trace all reach the
            // log.
            LogException(ex.ToString(), funcTitle);
        }
        /// <summary>
        /// 操作线程池，线程安全
        /// </summary>
        /// <param name="op"></param>
        /// <param name="threadKey"></param>
        /// <param name="thd"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static object ThreadPoolOP(ThreadOP op, string threadKey, Thread thd = null)
        {

            // rest stays null unless a case sets it: Add returns the stored thread, Remove returns
            // the removed thread, and Get returns a boxed bool telling whether the key is
            // registered.
            object rest = null;
            // 记录日志序号
            string id = string.Format("operation={0},threadKey={1}",op.ToString(),threadKey);
            try
            {
                // This is logged before the lock is taken, so the log shows how long each caller
                // waited on lockChess.
                Log(id + " --> is waiting.");
                lock (lockChess)
                {
                    Log(id + " --> enter lock");
                    try
                    {
                        // Any op other than these three cases leaves rest null.
                        switch (op)
                        {
                            case ThreadOP.Add:
                                {
                                    // Add with a null thread changes nothing and returns null; a
                                    // non-null thread replaces any entry already stored under the
                                    // same key.
                                    if (thd != null)
                                    {
                                        _DictThread[threadKey] = thd;
                                        rest = thd;
                                    }
                                }
                                break;
                            case ThreadOP.Remove:
                                {
                                    // Removing a key that is absent changes nothing and returns
                                    // null, which the Abort methods take to mean there is nothing
                                    // to abort.
                                    if (_DictThread.ContainsKey(threadKey) == true)
                                    {
                                        thd = _DictThread[threadKey];
                                        _DictThread.Remove(threadKey);
                                        rest = thd;
                                    }
                                }
                                break;
                            case ThreadOP.Get:
                                {
                                    // Get reports only whether the name is registered, not whether
                                    // the thread is running. A thread stays registered until its
                                    // wrapper's finally block or an Abort call removes it.
                                    rest = _DictThread.ContainsKey(threadKey);
                                }
                                break;
                        }

                    }
                    catch (Exception ex)
                    {
                        LogException(ex, "ThreadPoolOP");
                    }
                    finally
                    {
                        Log(id + " --> exit lock.");
                    }
                }
            }
            catch (Exception exs)
            {
                // The outer catch handles failures outside the inner try, such as in the waiting
                // log call. In both catches the error is logged and rest keeps whatever value it
                // already had.
                LogException(exs, "ThreadPoolOP");
            }
            finally
            {
                Log(id + " complete.");
            }
            return rest;
        }
        /// <summary>
        /// 在线程池删除线程
        /// </summary>
        /// <param name="thd"></param>
        /// <param name="isAbort"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void ThreadRemove(Thread thd, bool isAbort = true)
        {
            if (thd == null)
            {
                return;
            }
            // The key records the name and state from before the abort, so both log lines show the
            // state the thread had when removal began.
            var strKey = string.Format("name={0},State={1}", thd.Name, thd.ThreadState.ToString());
            if (isAbort == true)
            {
                // With isAbort true the abort runs on a separate background thread, so the caller
                // returns without waiting for Thread.Abort. Both Abort overloads use this path.
                Thread td = new Thread(() =>
                {
                    // 记录日志序号
                    Log(strKey + " thread abort...");
                    try
                    {
                        thd.Abort();
                    }
                    catch (Exception ex)
                    {
                        // Exceptions from Abort are written to the console, not to the ThreadMgr
                        // log.
                        Console.WriteLine(ex.ToString());
                    }
                    finally
                    {
                        Log(strKey + " thread aborted.");
                    }
                });
                td.IsBackground = true;
                // The helper is named ThreadRemove_ followed by 16 hex characters of a new Guid.
                // It is never added to _DictThread.
                td.Name = string.Format("ThreadRemove_{0}", Guid.NewGuid().ToString("N").Substring(0, 16));
                td.Start();
            }
            else
            {
                // This is the synchronous path that AbortAll uses: each thread is aborted in turn
                // on the calling thread.
                Log(strKey + " thread abort...");
                // 记录日志序号
                try
                {
                    thd.Abort();
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.ToString());
                }
                finally
                {
                    Log(strKey + " thread aborted.");
                }
            }
        }
        /// <summary>
        /// 中断线程
        /// </summary>
        /// <param name="thd"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Abort(Thread thd)
        {
            try
            {
                if (thd == null)
                {
                    return;
                }
                // Removal goes by name: the thread passed in only supplies its Name, with null
                // becoming an empty string. Whatever thread is registered under that name is the
                // one removed and aborted.
                Thread curThd = (Thread)ThreadPoolOP(ThreadOP.Remove, thd.Name ?? "", thd);
                if (curThd == null)
                {
                    // Null means the name was not registered, for example because the thread
                    // already finished and its wrapper removed it, so no abort happens.
                    return;
                }
                ThreadRemove(curThd);
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr::Remove");
            }
        }

        /// <summary>
        /// 中断线程
        /// </summary>
        /// <param name="threadName"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Abort(string threadName)
        {
            try
            {
                if (string.IsNullOrEmpty(threadName) == true)
                {
                    return;
                }
                // Same flow as the Thread overload, but the name comes straight from the caller.
                Thread curThd = (Thread)ThreadPoolOP(ThreadOP.Remove, threadName, null);
                if (curThd == null)
                {
                    return;
                }
                ThreadRemove(curThd);
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr::Remove");
            }
        }
        /// <summary>
        /// 移除线程池中所有线程
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void AbortAll()
        {
            try
            {
                // The threads are copied out and the registry is cleared while lockChess is held,
                // and the aborts happen after it is released. When the aborted threads' wrapper
                // finally blocks run, they find no entry and skip the removal.
                List<Thread> listThd = new List<Thread>();
                lock (lockChess)
                {
                    foreach (var item in _DictThread.Values)
                    {
                        listThd.Add(item);
                    }
                    _DictThread.Clear();
                }

                foreach (var item in listThd)
                {
                    ThreadRemove(item, false);
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr::RemoveAll");
            }
        }
        /// <summary>
        /// 检查线程是否活着
        /// </summary>
        /// <param name="threadName"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool CheckThreadIsAlive(string threadName)
        {
            bool isAlive = false;
            // Get yields a boxed bool. The null and type checks make the result false when
            // ThreadPoolOP returned null after a logged failure.
            object objResult = ThreadPoolOP(ThreadOP.Get, threadName, null);
            if (objResult != null && objResult is bool)
            {
                isAlive = (bool)objResult;
            }
            return isAlive;
        }
        /// <summary>
        /// 检查线程是否停止
        /// </summary>
        /// <param name="threadName"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool CheckThreadIsStop(string threadName)
        {
            // Stopped here means only that the name is not registered.
            return !CheckThreadIsAlive(threadName);
        }
        /// <summary>
        /// 检查线程是否活着
        /// </summary>
        /// <param name="thd"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool CheckThreadIsAlive(Thread thd)
        {
            // For a Thread instance, alive is simply the negation of CheckThreadIsStop(Thread).
            return CheckThreadIsStop(thd) ? false : true;
        }
        /// <summary>
        /// 检查线程是否停止
        /// </summary>
        /// <param name="thd"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool CheckThreadIsStop(Thread thd)
        {
            bool isStopped = false;
            try
            {
                if (thd == null)
                {
                    isStopped = true;
                    return isStopped;
                }
                // ThreadState is a flag set, so Stopped is tested with a mask. A value such as
                // Stopped combined with Background still matches.
                if ((thd.ThreadState & ThreadState.Stopped) == ThreadState.Stopped)
                {
                    isStopped = true;
                    return isStopped;
                }
                // A thread that is not in the Stopped state but is not registered under its name
                // (or under an empty string when the name is null) also counts as stopped. If
                // ThreadPoolOP returned null, this cast throws, the catch logs the error and the
                // result stays false.
                if ((bool)ThreadPoolOP(ThreadOP.Get, thd.Name ?? "", null) == false)
                {
                    isStopped = true;
                    return isStopped;
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr.CheckThreadIsStop");
            }
            // Reaching here without an exception means the thread is registered and not Stopped,
            // so false is returned.
            return isStopped;
        }
        #endregion 维护线程池
        #region 启动线程（封装）

        /// <summary>
        /// 启动线程（参数线程）
        /// </summary>
        /// <param name="handle"></param>
        /// <param name="para"></param>
        /// <param name="threadName">线程名称，为空时根据线程绑定的类和方法名自己生成</param>
        /// <param name="autoStart">是否直接启动</param>
        /// <param name="maxStackSize"></param>
        /// <param name="apartment"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Thread StartWithPara(ParameterizedThreadStart handle, object para = null,
            string threadName = "", bool autoStart = true,
            ApartmentState apartment = ApartmentState.Unknown,
            int maxStackSize = -1)
        {
            Thread thd = null;
            try
            {
                // A null handle is logged and null is returned without creating a thread.
                if (handle == null)
                {
                    LogException("null == handle,start thread failed.", "ThreadMgr.StartWithPara");
                    return thd;
                }
                // An empty name, or one already registered, is replaced by a generated one so that
                // Add never overwrites another thread's entry. For example: "ClassName:MyNs.Worker
                // MethodName:Run ID:" followed by 8 hex characters. The check and the Add below
                // are made together under lockChess.
                lock (lockChess)
                {
                if (string.IsNullOrEmpty(threadName) == true || _DictThread.ContainsKey(threadName) == true)
                {
                    var className = string.Empty;
                    var methodName = string.Empty;
                    // A static method has no Target, so ClassName is left empty in the generated
                    // name.
                    if (handle.Target != null)
                    {
                        className = handle.Target.GetType().FullName;
                    }
                    if (handle.Method != null)
                    {
                        methodName = handle.Method.Name;
                    }
                    threadName = string.Format("ClassName:{0} MethodName:{1} ID:{2}", className, methodName, Guid.NewGuid().ToString("N").Substring(0, 8));

                }
                // The wrapper catches any exception from handle and logs it under the thread's
                // name, so it does not escape the thread.
                ParameterizedThreadStart thdStart = (paras) =>
                {
                    try
                    {
                        handle(paras);
                    }
                    catch (Exception ex)
                    {
                        LogException(ex, string.Format("Start ParameterizedThreadStart thdStart ThreadName = ( {0} )", threadName));
                    }
                    finally
                    {
                        // Runs on every exit, including an abort, so a finished thread always
                        // leaves the registry. It removes only an entry that still belongs to this
                        // thread, so a newer thread reusing the name keeps its entry.
                        lock (lockChess)
                        {
                            Thread curThd;
                            if (_DictThread.TryGetValue(threadName, out curThd) == true && curThd == Thread.CurrentThread)
                            {
                                // ThreadPoolOP takes lockChess again on the same thread. Monitor
                                // locks are re-entrant, so this nested lock does not block.
                                ThreadPoolOP(ThreadOP.Remove, threadName, null);
                            }
                        }
                    }
                };

                // A stack size is passed only when it is positive; the default of -1, or 0, uses
                // the runtime's default size.
                if (maxStackSize > 0)
                {
                    thd = new Thread(thdStart, maxStackSize);
                }
                else
                {
                    thd = new Thread(thdStart);
                }
                // As background threads, they do not keep the process running once all foreground
                // threads have ended.
                thd.IsBackground = true;
                thd.Name = threadName;
                if (apartment != ApartmentState.Unknown)
                {
                    // SetApartmentState must be called before Start, which is why it comes here,
                    // ahead of registration and start.
                    thd.SetApartmentState(apartment);
                }
                // The thread is registered before it starts and while the naming lock is still
                // held. With autoStart false, it stays registered but unstarted until the caller
                // starts it or it is aborted.
                ThreadPoolOP(ThreadOP.Add, threadName, thd);
                }
                if (autoStart == true)
                {
                    // Start is called after the lock is released. para is handed through the
                    // wrapper to handle.
                    thd.Start(para);
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr.StartWithPara");
            }
            // This is null when handle was null, or when a failure happened before the thread was
            // created.
            return thd;
        }

        /// <summary>
        /// 启动线程
        /// </summary>
        /// <param name="handle"></param>
        /// <param name="threadName">线程名称，为空时根据线程绑定的类和方法名自己生成</param>
        /// <param name="autoStart">是否直接启动</param>
        /// <param name="maxStackSize"></param>
        /// <param name="apartment"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Thread Start(ThreadStart handle, string threadName = "", bool autoStart = true,
            ApartmentState apartment = ApartmentState.Unknown,
            int maxStackSize = -1)
        {
            // Same order as StartWithPara, for a parameterless delegate: pick a free name, wrap
            // the delegate, create and register the thread under lockChess, then start it outside
            // the lock.
            Thread thd = null;
            try
            {
                if (handle == null)
                {
                    LogException("null == handle,start thread failed", "ThreadMgr.Start");
                    return thd;
                }
                lock (lockChess)
                {
                if (string.IsNullOrEmpty(threadName) == true || _DictThread.ContainsKey(threadName) == true)
                {
                    var className = string.Empty;
                    var methodName = string.Empty;
                    if (handle.Target != null)
                    {
                        className = handle.Target.GetType().FullName;
                    }
                    if (handle.Method != null)
                    {
                        methodName = handle.Method.Name;
                    }
                    // For example, a name already in use gets replaced by ClassName, MethodName
                    // and ID fields, where ID is 8 hex characters of a new Guid.
                    threadName = string.Format("ClassName:{0} MethodName:{1} ID:{2}", className, methodName, Guid.NewGuid().ToString("N").Substring(0, 8));

                }
                ThreadStart thdStart = () =>
                {
                    try
                    {
                        handle();
                    }
                    catch (Exception ex)
                    {
                        LogException(ex, string.Format("Start ThreadStart thdStart ThreadName = ( {0} )", threadName));
                    }
                    finally
                    {
                        // Removes the entry only while it still maps to this same thread, so a
                        // newer thread that reused the name keeps its entry.
                        lock (lockChess)
                        {
                            Thread curThd;
                            if (_DictThread.TryGetValue(threadName, out curThd) == true && curThd == Thread.CurrentThread)
                            {
                                ThreadPoolOP(ThreadOP.Remove, threadName, null);
                            }
                        }
                    }
                };

                if (maxStackSize > 0)
                {
                    thd = new Thread(thdStart, maxStackSize);
                }
                else
                {
                    thd = new Thread(thdStart);
                }
                thd.IsBackground = true;
                thd.Name = threadName;
                if (apartment != ApartmentState.Unknown)
                {
                    thd.SetApartmentState(apartment);
                }
                // Registered under the final name, which the wrapper closure also captures, so the
                // finally block looks up the same key.
                ThreadPoolOP(ThreadOP.Add, threadName, thd);
                }
                if (autoStart == true)
                {
                    // handle runs on the new thread. Exceptions from constructing or starting the
                    // thread are caught and logged below.
                    thd.Start();
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "ThreadMgr.Start");
            }
            return thd;
        }

        #endregion 启动线程（封装）
    }
}
