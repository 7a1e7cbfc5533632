/*
 * Central static logger. Log works out a caller name from the stack and writes the message through
 * Common.Log into a named file under Folder.LogFolder. In test or show mode the line is plain text
 * in a dated file; otherwise the text is encrypted, hex-encoded and wrapped in a JSON record. When
 * asked to display, Log also queues a LogEventArgs: PushThread enqueues it under two locks and
 * starts LogThreadRun if no thread is alive. That thread hands entries to SenderLogCallback or
 * LogCallback, runs ClearOldLog when more than a day has passed, and exits after about ten seconds
 * with nothing queued. DecodeFile and LoadFile read encrypted files back, a keyed in-memory table
 * sums timing entries, and helpers convert between DateTime and Unix milliseconds or seconds.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public class MyLog
    {
        /// <summary>
        /// Receives queued entries whose Sender is null. Handlers run on the background log thread,
        /// not on the thread that called Log.
        /// </summary>
        public static EventHandler<LogEventArgs> LogCallback;


        /// <summary>
        /// Receives queued entries whose Sender is non-null, again on the background log thread.
        /// </summary>
        internal static EventHandler<LogEventArgs> SenderLogCallback;
        /// <summary>
        /// Held by PushThread for the whole enqueue-then-start step, so two callers cannot both see
        /// a dead thread and start two log threads.
        /// </summary>
        static object m_objLogLock = null;
        static Thread m_thread = null;
        /// <summary>
        /// Guards m_queueLog. PushThread takes it inside m_objLogLock, and the log thread and Exit
        /// take it alone, so the two locks are only ever nested in that order.
        /// </summary>
        static object m_objQueueLock = null;
        static Queue<LogEventArgs> m_queueLog = null;
        /// <summary>
        /// Maps a key to an ordered list of (label, seconds) pairs for the LogAddByKey family. None
        /// of those methods lock it.
        /// </summary>
        static Dictionary<string, List<KeyValuePair<string, double>>> m_dictKeyLog;
        /// <summary>
        /// LoadFile returns at most MaxLine / 2 trailing lines, which is 500 with the default of
        /// 1000.
        /// </summary>
        public static int MaxLine = 1000;
        public static string FileNameAll = "all";
        /// <summary>
        /// File name used by Log when the caller passes no strPreview.
        /// </summary>
        public static string FileNameRtc = "rtc";
        /// <summary>
        /// Every distinct strPreview that Log has written to, in order of first use.
        /// </summary>
        public static List<string> ListFileName = null;
        static bool m_isTestMode = false;
        static bool m_showLog = false;
        static string m_userID = "demo_user";
        static bool m_useUtcTime = true;
        static string m_logPrefix = string.Empty;
        static int m_keepDay = 7;
        /// <summary>
        /// Starting at MinValue makes the first pass of LogThreadRun see more than one day elapsed
        /// and run ClearOldLog at once.
        /// </summary>
        static DateTime m_lastClearTime = DateTime.MinValue;

        /// <summary>
        /// 强制进入试用版
        /// </summary>
        public static bool IsTestMode { get => m_isTestMode; set => m_isTestMode = value; }

        /// <summary>Whether the log panel shows; the same switch as ShowLog.</summary>
        public static bool IsLogShow { get => ShowLog; set => ShowLog = value; }

        /// <summary>
        /// The setter also pushes the value into ThreadMgr.ShowLog, so both stay in step.
        /// </summary>
        public static bool ShowLog { get => m_showLog; set { m_showLog = value; ThreadMgr.ShowLog = value; } }

        public static string UserID { get => m_userID; set => m_userID = value; }

        /// <summary>
        /// Only the static constructor assigns this, from the local time-zone offset.
        /// </summary>
        public static bool UseUtcTime { get => m_useUtcTime; private set => m_useUtcTime = value; }

        public static string LogPrefix { get => m_logPrefix; set => m_logPrefix = value; }

        public static int KeepDay { get => m_keepDay; set => m_keepDay = value; }

        /// <summary>
        /// 最后一次整理日志文件目录时间
        /// </summary>
        protected static DateTime LastClearTime { get => m_lastClearTime; set => m_lastClearTime = value; }

        /// <summary>
        /// Creates the locks and collections before anything can log, then sets the modes from
        /// marker files on disk. Only whether each file exists is checked; its content is never
        /// read.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static MyLog()
        {
            m_objLogLock = new object();
            m_objQueueLock = new object();
            m_queueLog = new Queue<LogEventArgs>();
            m_dictKeyLog = new Dictionary<string, List<KeyValuePair<string, double>>>();
            ListFileName = new List<string>();

            string dirAppData = Folder.AppFolder;
            // A file named test or testmode in either the app folder or the application-data
            // folder forces test mode, which makes Log write plain text.
            if (File.Exists(Path.Combine(dirAppData, "test")) ||
                File.Exists(Path.Combine(dirAppData, "testmode")) ||
                File.Exists(Path.Combine(Folder.ApplicationDataFolder, "test")) ||
                File.Exists(Path.Combine(Folder.ApplicationDataFolder, "testmode"))
                )
            {
                IsTestMode = true;
            }
            // A file named log in either folder turns on plain-text logging and the ThreadMgr
            // display flag.
            ShowLog = File.Exists(Path.Combine(dirAppData, "log")) ||
                File.Exists(Path.Combine(Folder.ApplicationDataFolder, "log"));

            TimeSpan ts = TimeZone.CurrentTimeZone.GetUtcOffset(DateTime.Now);
            // Local time is used only when the current UTC offset, rounded to whole hours, equals
            // 8; any other zone stamps in UTC. For example, +5:30 gives 5.5, and Convert.ToInt32
            // rounds that to 6, so UTC is used. The offset is read for DateTime.Now, so a
            // daylight-saving shift counts.
            UseUtcTime = Convert.ToInt32(ts.TotalHours) != 8;

            // Routes ServerTool's log messages into this class, so they land in the same files and
            // display queue.
            ServerTool.LogCallback += OnLogCallback;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected static void OnLogCallback(string log, string logFileName = "")
        {
            OnLogCallback(log, logFileName, false);
        }

        /// <summary>
        /// An empty file name falls back to "Log". logStack chooses LogStack, which appends the
        /// call chain, over LogFile; both queue the entry for display.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected static void OnLogCallback(string log, string logFileName = "", bool logStack = false)
        {
            if (string.IsNullOrEmpty(logFileName))
            {
                logFileName = "Log";
            }

            if (logStack)
            {
                LogStack(log, logFileName);
            }
            else
            {
                LogFile(log, logFileName, true);
            }
        }

        /// <summary>
        /// Cleans the main log folder, and the exception folder too when it is a different path. It
        /// then stamps LastClearTime so the log thread waits another full day. The stamp is set
        /// even if cleanup failed, because the inner overload swallows its errors.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ClearOldLog(int keepDay = 7)
        {
            ClearOldLog(Folder.LogFolder, keepDay);
            if (Folder.ExceptionFolder != Folder.LogFolder)
            {
                ClearOldLog(Folder.ExceptionFolder, keepDay);
            }
            LastClearTime = DateTime.Now;
        }

        /// <summary>
        /// In one pass over every file at any depth, each file is either deleted for age or, if
        /// older than today, moved into a per-day subfolder. Empty date-named subfolders are then
        /// removed. A missing folder is a no-op.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ClearOldLog(string dirLog, int keepDay = 7)
        {
            try
            {
                if (Directory.Exists(dirLog))
                {
                    // Zero or negative keepDay becomes 3, not the default of 7.
                    if (keepDay <= 0)
                    {
                        keepDay = 3;
                    }

                    // The trailing separator is trimmed so the path compares equal to
                    // FileInfo.DirectoryName, which carries none. Only files sitting directly in
                    // the main log folder are moved.
                    string dirLogMain = Folder.LogFolder.TrimEnd(Path.DirectorySeparatorChar);
                    bool hasPrefix = !string.IsNullOrEmpty(LogPrefix);

                    //删除旧日志
                    foreach (var file in Directory.GetFiles(dirLog, "*.*", SearchOption.AllDirectories))
                    {
                        FileInfo fi = new FileInfo(file);
                        int keepDayCur = keepDay;

                        string fName = fi.Name;
                        // Files whose names contain the first group of fragments keep 0 days, so
                        // they go as soon as they are from before today; the other fragment keeps
                        // 30 days. Any other file keeps keepDay.
                        if (fName.Contains("iCareSvr") || fName.Contains("iCareAgent") || fName.Contains("ChromiumProcess") || fName.Contains("_dap_") || fName.Contains("dap_bs"))
                        {
                            keepDayCur = 0;
                        }
                        else if (fName.Contains("iCareAct"))
                        {
                            keepDayCur = 30;
                        }

                        DateTime dtNow = DateTime.Now;
                        DateTime dateNow = dtNow.Date;
                        // Either timestamp being too old is enough. With keepDay 7, a file last
                        // written 8 days ago gives a sum of yesterday, which is before today, so
                        // it is deleted; one written 7 days ago sums to today and stays.
                        if (fi.LastWriteTime.AddDays(keepDayCur).Date < dateNow || fi.CreationTime.AddDays(keepDayCur).Date < dateNow)
                        {
                            try
                            {
                                Console.WriteLine(fi.FullName);
                                // If the delete throws, the file is not skipped; it falls through
                                // to the move step below.
                                File.Delete(file);
                                continue;
                            }
                            catch
                            { }
                        }

                        //移到子目录
                        if (fi.LastWriteTime >= DateTime.Now.Date)
                        {
                            continue;
                        }

                        // Moving into day folders happens only when a LogPrefix is set.
                        if (!hasPrefix)
                        {
                            continue;
                        }

                        string dirSub;

                        // Files in subfolders, or in an exception folder separate from the main
                        // one, are never moved.
                        if (fi.DirectoryName != dirLogMain)
                        {
                            continue;
                        }

                        // The subfolder is named from the file's last-write day in yyyyMMdd form,
                        // under the main log folder.
                        dirSub = Path.Combine(fi.DirectoryName, fi.LastWriteTime.ToString("yyyyMMdd"));
                        try
                        {
                            if (!Directory.Exists(dirSub))
                            {
                                Directory.CreateDirectory(dirSub);
                            }
                            // If a file of the same name already exists in the day folder, Move
                            // throws; the error goes to the console and the file stays in place.
                            File.Move(file, Path.Combine(dirSub, fi.Name));
                        }
                        catch (Exception ex)
                        {
                            Console.WriteLine(ex.ToString());
                        }
                    }

                    //删除空目录
                    foreach (var subDir in Directory.GetDirectories(dirLog))
                    {
                        try
                        {
                            string[] subFiles = Directory.GetFiles(subDir, "*.*", SearchOption.AllDirectories);
                            if (subFiles.Length == 0)
                            {
                                DateTime dtTmp = DateTime.Now;
                                if (DateTime.TryParseExact(Path.GetFileName(subDir), "yyyyMMdd", null, System.Globalization.DateTimeStyles.None, out dtTmp))
                                {
                                    Directory.Delete(subDir, true);
                                }
                            }
                        }
                        catch
                        {
                        }
                    }

                    // Runs on every call whose folder exists, so twice per ClearOldLog() when the
                    // exception folder differs.
                    Folder.ClearFolder(Path.Combine(Folder.AppDataFolderCommon, "WebPictures", "log"));
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }
        }

        /// <summary>
        /// One locked entry point with three modes. clear empties the queue and returns null; a
        /// null eventArgs dequeues the oldest entry or returns null when empty; otherwise the entry
        /// is enqueued and null is returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static LogEventArgs GetLogCache(LogEventArgs eventArgs, bool clear = false)
        {
            LogEventArgs eventArgsRet = null;
            lock (m_objQueueLock)
            {
                if (clear)
                {
                    m_queueLog.Clear();
                }
                else
                {
                    if (eventArgs == null)
                    {
                        if (m_queueLog.Count > 0)
                        {
                            eventArgsRet = m_queueLog.Dequeue();
                        }
                        return eventArgsRet;
                    }
                    m_queueLog.Enqueue(eventArgs);
                }
            }
            return eventArgsRet;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static void PushThread(LogEventArgs eventArgs)
        {
            lock (m_objLogLock)
            {
                GetLogCache(eventArgs);

                // A live thread will pick up the entry just queued, so no second thread is
                // started.
                if (ThreadMgr.CheckThreadIsAlive(m_thread))
                {//线程还在运行
                    return;
                }

                m_thread = ThreadMgr.StartWithPara(LogThreadRun, null);
            }
        }


        [MethodImpl(MethodImplOptions.NoInlining)]
        static void LogThreadRun(object para)
        {
            // Any exception here, including one thrown by a callback handler, ends the thread
            // silently. The next PushThread starts a new one.
            try
            {
                int count = 0;

                while (true)
                {
                    DateTime dt = DateTime.Now;
                    TimeSpan ts = dt.Subtract(LastClearTime);
                    // Cleanup runs on this thread between deliveries, so a slow cleanup delays
                    // display of queued entries.
                    if (ts.TotalDays > 1)
                    {
                        ClearOldLog(KeepDay);
                    }

                    LogEventArgs eventArgs = GetLogCache(null);
                    if (eventArgs == null)
                    {
                        count++;
                        // After 1000 consecutive empty polls with 10 ms sleeps, about ten seconds
                        // idle, the thread exits. A later PushThread starts a fresh one.
                        if (count > 1000)
                        {
                            break;
                        }
                        Thread.Sleep(10);
                        continue;
                    }
                    count = 0;


                    // Entries carrying a sender go only to SenderLogCallback; all others go only
                    // to LogCallback.
                    if (eventArgs.Sender != null)
                    {
                        SenderLogCallback?.Invoke(eventArgs.Sender, eventArgs);
                    }
                    else
                    {
                        LogCallback?.Invoke(eventArgs.Sender, eventArgs);
                    }
                }
            }
            catch
            {
            }
        }


        /// <summary>
        /// Entries still queued are discarded rather than delivered before the thread is aborted.
        /// Common.LogExit runs last.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Exit()
        {
            GetLogCache(null, true);
            ThreadMgr.Abort(m_thread);
            m_thread = null;

            Common.LogExit();
        }

        /// <summary>
        /// Passes an empty class name, so Log works out the caller from the stack; the text is
        /// drawn in black.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogFile(string msg, string strPreview, bool showInRichTextBox = true, int frameIndex = -1)
        {
            Log(msg, string.Empty, showInRichTextBox, Color.Black, strPreview, false, null, false, frameIndex);
        }

        /// <summary>
        /// Passes printStack, so the message is followed by one line per stack frame.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogStack(string msg, string strPreview = "Stack", bool printStack = true)
        {
            Log(msg, "", true, Color.Black, strPreview, false, null, printStack);
        }

        /// <summary>
        /// 显示到日志
        /// </summary>
        /// <param name="msg"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Log(string msg, string className = "", bool showInRichTextBox = true)
        {
            Log(msg, className, showInRichTextBox, Color.Black);
        }

        /// <summary>
        /// 显示到日志
        /// </summary>
        /// <param name="msg"></param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Log(string msg, string className, bool showInRichTextBox, Color msgColor, string strPreview = "", bool blnResult = false, object sender = null, bool printStack = false, int frameIndex = -1)
        {
            // Steps in order: optional stack dump, caller name, file name, write to disk, then
            // optional queueing for display. Any exception is written to the console and
            // swallowed, so logging never throws to the caller.
            try
            {
                System.Diagnostics.StackTrace st = null;

                if (printStack)
                {
                    // Frames start at this method itself. Each becomes a line such as
                    // Namespace.Type::Method, and null frames are skipped.
                    st = new System.Diagnostics.StackTrace();
                    StringBuilder sb = new StringBuilder();
                    sb.AppendLine(msg);
                    for (int i = 0; i < st.FrameCount; i++)
                    {
                        var frame = st.GetFrame(i);
                        if (frame == null)
                        {
                            continue;
                        }

                        var m = frame.GetMethod();
                        sb.AppendLine(m.DeclaringType.FullName + "::" + m.Name);
                    }
                    msg = sb.ToString();
                }

                // Walks frames from the innermost out, skips any frame declared in MyLog, and
                // names the first other frame. A private method gives just the type name; anything
                // else gives Type::Method. For example, a public Bar on class Foo calling Log(msg)
                // yields "Foo::Bar".
                if (string.IsNullOrEmpty(className))
                {
                    if (st == null)
                    {
                        st = new System.Diagnostics.StackTrace();
                    }

                    if (frameIndex == -1)
                    {
                        frameIndex = 2;
                    }
                    if (frameIndex >= st.FrameCount)
                    {
                        frameIndex = st.FrameCount - 1;
                    }

                    var frames = st.GetFrames();
                    foreach (var frame in frames)
                    {
                        if (frame == null)
                        {
                            break;
                        }
                        var m = frame.GetMethod();
                        if (m.DeclaringType.FullName == typeof(MyLog).FullName)
                        {
                            continue;
                        }
                        if (m.IsPrivate)
                        {
                            className = m.DeclaringType.Name;
                        }
                        else
                        {
                            className = m.DeclaringType.Name + "::" + m.Name;
                        }
                        break;
                    }
                }

                // An empty name defaults to FileNameRtc, and each name is recorded in ListFileName
                // the first time it is used.
                if (string.IsNullOrEmpty(strPreview))
                {
                    strPreview = FileNameRtc;
                }
                if (!ListFileName.Contains(strPreview))
                {
                    ListFileName.Add(strPreview);
                }

                string msgLogAll = string.Format("{0}: {1}", className, msg);
                string dirLog = Folder.LogFolder;
                // Both the file's date suffix and the line timestamp follow UseUtcTime.
                DateTime dtNow = UseUtcTime ? DateTime.UtcNow : DateTime.Now;

                if (IsTestMode || ShowLog)
                {
                    // Plain mode writes one file per name per day, e.g. rtc_yyyyMMdd.log, holding
                    // readable "[time] Class: msg" lines.
                    string pathAll = string.Format("{0}_{1}.log", strPreview, dtNow.ToString("yyyyMMdd"));
                    Common.Log(string.Format("[{0}] {1}", dtNow.ToString("yyyy-MM-dd HH:mm:ss"), msgLogAll), pathAll, true, dirLog);
                }
                else
                {
                    // Encrypted mode writes to strPreview.log with no date in the name, which is
                    // the same path LoadFile builds.
                    string pathAll = string.Format("{0}.log", strPreview, dtNow.ToString("yyyyMMdd"));

                    // Only the "Class: msg" text is encrypted. Around it, the JSON record carries
                    // a fixed Result 0 and MsgType 2, UserID as given, and LogTime as Unix seconds
                    // from local time, regardless of UseUtcTime.
                    msgLogAll = EncryptString(msgLogAll);

                    var jsonLog = new JsonObject();
                    jsonLog.Add("Log", msgLogAll);
                    jsonLog.Add("Result", 0);//成功0  1错误码
                    jsonLog.Add("MsgType", 2);
                    jsonLog.Add("msg", string.Empty); //1错误码的时候
                    jsonLog.Add("MyID", UserID);
                    jsonLog.Add("DevOSSoftVersion", Common.GetSoftVersion());//产品、设备操作系统 版本信息
                    jsonLog.Add("LogTime", GetNowTimestampSeconds());

                    msgLogAll = JsonParser.SaveString(jsonLog);
                    Common.Log(string.Format("[{0}] {1}", dtNow.ToString("yyyy-MM-dd HH:mm:ss"), msgLogAll), pathAll, true, dirLog);
                }

                if (showInRichTextBox)
                {
                    // The queued entry holds the bare message without the class name, so display
                    // handlers see msg only.
                    LogEventArgs eventArgs = new LogEventArgs();
                    eventArgs.FileName = strPreview;
                    eventArgs.Msg = msg;
                    eventArgs.MsgColor = msgColor;
                    eventArgs.Result = blnResult;
                    eventArgs.Sender = sender;

                    PushThread(eventArgs);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }
        }


        /// <summary>
        /// Writes synchronously and directly, bypassing Common.Log, encryption and the display
        /// queue. The path is prefix__fileName_yyyyMMdd.log; for example, LogPrefix "svc" and the
        /// default name give svc__Dll_yyyyMMdd.log. The file-name date uses local time while the
        /// line timestamp follows UseUtcTime.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void WriteLine(string msg, string fileName = "Dll", bool printStack = false)
        {
            try
            {
                string dirLog = Folder.LogFolder;

                string prefix = LogPrefix;
                if (!string.IsNullOrEmpty(prefix))
                {
                    prefix = prefix + "__";
                }

                string strPreview = Path.Combine(dirLog,
                    string.Format("{0}{1}_{2}.log",
                        prefix,
                        fileName,
                        DateTime.Now.ToString("yyyyMMdd")));


                Folder.CheckFolder(dirLog);


                if (printStack)
                {
                    var st = new System.Diagnostics.StackTrace();
                    StringBuilder sb = new StringBuilder();
                    sb.AppendLine(msg);
                    for (int i = 0; i < st.FrameCount; i++)
                    {
                        var frame = st.GetFrame(i);
                        if (frame == null)
                        {
                            continue;
                        }

                        var m = frame.GetMethod();
                        sb.AppendLine(m.DeclaringType.FullName + "::" + m.Name);
                    }
                    msg = sb.ToString();
                }

                DateTime dtNow = UseUtcTime ? DateTime.UtcNow : DateTime.Now;
                string msgLog = string.Format("[{0}] {1}", dtNow.ToString("yyyy-MM-dd HH:mm:ss"), msg);

                // The file is opened in append mode and closed on every call, so concurrent
                // callers each reopen it.
                using (StreamWriter sw = new StreamWriter(strPreview, true, Encoding.UTF8))
                {
                    sw.WriteLine(msgLog);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string EncryptString(string str)
        {
            // UTF-8 bytes are encrypted through Common.EncryptDES, with the log key passed as both
            // key and IV, in ECB mode with PKCS7 padding, then hex-encoded. DecodeFile reverses
            // this with the same key.
            return Common.ToHexString(Common.EncryptDES(Encoding.UTF8.GetBytes(str), GetLogKey(), GetLogKey(), CipherMode.ECB, PaddingMode.PKCS7));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogException(string strLog, string funcTitle = "")
        {
            // The entry goes both to Common's exception log and, in red, to the normal log and
            // display queue. An empty funcTitle makes Log infer the caller.
            Common.LogException(strLog, funcTitle);
            Log(strLog, funcTitle, true, Color.Red);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogException(Exception ex)
        {
            LogException(ex, "");
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogException(Exception ex, string funcTitle)
        {
            Common.LogException(ex, funcTitle);
            string strLog = ex.ToString();
            Log(strLog, funcTitle, true, Color.Red);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static byte[] GetLogKey() { return Encoding.Default.GetBytes("KEY_HERE"); }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static byte[] GetUserIdKey() { return Encoding.UTF8.GetBytes("<USER_ID_KEY>"); }

        /// <summary>
        /// Returns false at once for files that are neither .txt nor end in .iec1.log, checked
        /// case-insensitively, and for names containing "Copy". The case-sensitive "Copy" check
        /// keeps its own default output from being decoded again. Returns true once every line has
        /// been processed, even if some lines could not be decrypted. An I/O error gives false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool DecodeFile(string strFile, string strFileDecode = "")
        {
            bool blnOk = false;

            try
            {
                string ext = Path.GetExtension(strFile).ToLower();
                if (ext != ".txt" && ext != ".log")
                {
                    return blnOk;
                }
                if (Path.GetFileNameWithoutExtension(strFile).Contains("Copy"))
                {//备份文件不解密
                    return blnOk;
                }
                if (ext == ".log" && !strFile.EndsWith(".iec1.log", StringComparison.OrdinalIgnoreCase))
                {
                    return blnOk;
                }

                string logSplit = "[LOG]:";


                using (StreamReader reader = new StreamReader(strFile, Encoding.UTF8))
                {
                    string strTmp;
                    if (string.IsNullOrEmpty(strFileDecode))
                    {
                        // Default output sits beside the input as name_Copy.ext and is overwritten
                        // if present.
                        strTmp = string.Format("{0}_Copy{1}", Path.GetFileNameWithoutExtension(strFile), Path.GetExtension(strFile));
                        strFileDecode = Path.Combine(Path.GetDirectoryName(strFile), strTmp);
                    }
                    using (StreamWriter writer = new StreamWriter(strFileDecode, false, Encoding.UTF8))
                    {
                        while (!reader.EndOfStream)
                        {
                            string line = reader.ReadLine();
                            int posSplit = line.IndexOf(logSplit);
                            if (posSplit >= 0)
                            {
                                // Text before the separator, such as a timestamp, is copied
                                // unchanged. The remainder is treated as a JSON record.
                                writer.Write(line.Substring(0, posSplit));

                                string logCur = line.Substring(posSplit + logSplit.Length);
                                JsonObject json = JsonParser.ParseString(logCur);
                                // If the remainder is not JSON or has no Log field, it is copied
                                // as-is.
                                if (json == null || !json.ContainsKey("Log"))
                                {
                                    writer.WriteLine(logCur);
                                    continue;
                                }

                                // A non-empty MyID is hex-decoded and decrypted with the user-ID
                                // key. If that throws, the raw value is written instead; if it
                                // decrypts to an empty string, nothing is written.
                                if (json.ContainsKey("MyID") && !string.IsNullOrEmpty(json["MyID"].ToString()))
                                {
                                    try
                                    {
                                        var byteMyID = Common.DecryptDES(Common.FromHexString(json["MyID"].ToString()), GetUserIdKey(), GetUserIdKey(), CipherMode.ECB, PaddingMode.PKCS7);
                                        string strMyID = Encoding.UTF8.GetString(byteMyID);
                                        if (!string.IsNullOrEmpty(strMyID))
                                        {
                                            writer.Write(string.Format("MyID=[{0}] ", strMyID));
                                        }
                                    }
                                    catch
                                    {
                                        writer.Write(string.Format("MyID=[{0}] ", json["MyID"].ToString()));
                                    }
                                }

                                string strLog = json["Log"].ToString();
                                try
                                {
                                    // The Log field is hex-decoded and decrypted with the log key;
                                    // any failure falls back to the whole raw JSON text.
                                    var bytes = Common.DecryptDES(Common.FromHexString(strLog), GetLogKey(), GetLogKey(), CipherMode.ECB, PaddingMode.PKCS7);
                                    string strNew = Encoding.UTF8.GetString(bytes);
                                    writer.WriteLine(strNew);
                                }
                                catch
                                {
                                    writer.WriteLine(logCur);
                                }
                            }
                            else
                            {
                                // Lines without the separator pass through unchanged.
                                writer.WriteLine(line);
                            }
                        }
                    }
                }
                blnOk = true;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }

            return blnOk;
        }

        /// <summary>
        /// 获取日志文件内容
        /// </summary>
        /// <param name="strPreview">日志文件前缀</param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string LoadFile(string strPreview)
        {
            string strText = string.Empty;

            try
            {
                string path = string.Empty;
                string decodeFile = string.Empty;
                bool blnDecrypt = false;
                // Builds the same path Log uses for today: dated plain text in test or show mode,
                // otherwise the undated encrypted file.
                if (IsTestMode || ShowLog)
                {
                    path = Path.Combine(Folder.LogFolder, string.Format("{0}_{1}.log", strPreview, DateTime.Now.ToString("yyyyMMdd")));
                }
                else
                {
                    path = Path.Combine(Folder.LogFolder, string.Format("{0}.log", strPreview, DateTime.Now.ToString("yyyyMMdd")));
                    blnDecrypt = true;
                }

                if (File.Exists(path))
                {
                    string[] lines = null;
                    if (blnDecrypt)
                    {
                        // Encrypted files are decoded into a temporary file, read, and then that
                        // temporary file is deleted.
                        decodeFile = Folder.GetTempFilePath();
                        DecodeFile(path, decodeFile);

                        if (File.Exists(decodeFile))
                        {
                            lines = File.ReadAllLines(decodeFile, Encoding.UTF8);
                        }
                    }
                    else
                    {
                        lines = File.ReadAllLines(path, Encoding.UTF8);
                    }

                    if (lines != null)
                    {
                        int startLine = 0;
                        int countLine = lines.Length;
                        int max25 = MaxLine / 2;
                        if (lines.Length > max25)
                        {
                            countLine = max25;
                            startLine = lines.Length - countLine;
                        }

                        strText = string.Join("\n", lines, startLine, countLine);
                    }

                    if (blnDecrypt && File.Exists(decodeFile))
                    {
                        File.Delete(decodeFile);
                    }
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "LoadFile");
            }

            return strText;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogClearByKey(string strKey)
        {
            // The key's list is emptied but the key stays in the table.
            if (!m_dictKeyLog.ContainsKey(strKey))
            {
                return;
            }
            m_dictKeyLog[strKey].Clear();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogCopyByKey(string oldKey, string newKey)
        {
            // Returns without change for an empty or unknown oldKey, or when the keys match
            // ignoring case. Table lookups themselves are case-sensitive.
            if (string.IsNullOrEmpty(oldKey) ||
                !m_dictKeyLog.ContainsKey(oldKey) ||
                string.Compare(oldKey, newKey, true) == 0)
            {
                return;
            }
            if (!m_dictKeyLog.ContainsKey(newKey))
            {
                m_dictKeyLog[newKey] = new List<KeyValuePair<string, double>>();
            }
            // newKey's list is replaced by copies of oldKey's pairs, so later changes to either
            // list do not affect the other.
            m_dictKeyLog[newKey].Clear();
            m_dictKeyLog[newKey].AddRange(m_dictKeyLog[oldKey]);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogAddByKey(string strKey, string strLog, double timeTake)
        {
            // An empty key is ignored; a new key gets a fresh list, and each pair is appended in
            // call order.
            if (string.IsNullOrEmpty(strKey))
            {
                return;
            }
            if (!m_dictKeyLog.ContainsKey(strKey))
            {
                m_dictKeyLog[strKey] = new List<KeyValuePair<string, double>>();
            }
            m_dictKeyLog[strKey].Add(new KeyValuePair<string, double>(strLog, timeTake));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string LogGetByKey(string strKey)
        {
            // An unknown key gives an empty string. Otherwise each pair prints as label:value with
            // six decimals, followed by a Total line; for example, (a, 0.5) and (b, 1.25) give
            // a:0.500000, b:1.250000 and Total:1.750000. Number formatting follows the current
            // culture.
            string strRet = string.Empty;
            if (m_dictKeyLog.ContainsKey(strKey))
            {
                var logList = m_dictKeyLog[strKey];
                double dlTotal = 0;
                StringBuilder sb = new StringBuilder();
                foreach (var log in logList)
                {
                    sb.AppendLine(string.Format("{0}:{1}", log.Key, log.Value.ToString("0.000000")));
                    dlTotal = dlTotal + log.Value;
                }
                sb.AppendLine(string.Format("{0}:{1}", "Total", dlTotal.ToString("0.000000")));
                strRet = sb.ToString();
            }
            return strRet;
        }


        /// <summary>
        /// Get timestamp
        /// </summary>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long GetNowTimestamp()
        {
            return DateTimeToTimestamp(DateTime.Now);
        }

        /// <summary>
        /// 获取当前时间(秒)
        /// </summary>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long GetNowTimestampSeconds()
        {
            return DateTimeToTimestampSeconds(DateTime.Now);
        }

        /// <summary>
        /// 将时间戳转换为DateTime
        /// </summary>
        /// <param name="lonTimestamp"></param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime TimestampToDateTime(long lonTimestamp)
        {
            // The epoch is built with an unspecified kind, which ToLocalTime treats as UTC.
            // Timestamp 0 therefore comes back as midnight UTC shown in local time, e.g. 08:00 at
            // UTC+8.
            DateTime dtStart = new DateTime(1970, 1, 1);
            DateTime dtResult = dtStart.AddMilliseconds(lonTimestamp);
            dtResult = dtResult.ToLocalTime();

            return dtResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime TimestampToDateTimeSeconds(long lonTimestamp)
        {
            DateTime dtStart = new DateTime(1970, 1, 1);
            DateTime dtResult = dtStart.AddSeconds(lonTimestamp);
            dtResult = dtResult.ToLocalTime();

            return dtResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime TimestampToDateTimeSecondsUTC(long lonTimestamp)
        {
            DateTime dtStart = new DateTime(1970, 1, 1);
            // Same as the seconds variant but without the local conversion, so the result is UTC
            // wall-clock time with an unspecified kind.
            DateTime dtResult = dtStart.AddSeconds(lonTimestamp);

            return dtResult;
        }

        /// <summary>
        /// Get timestamp
        /// </summary>
        /// <param name="dtDate">特定时间日期</param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long DateTimeToTimestamp(DateTime dtDate)
        {
            // Local or unspecified inputs are converted to UTC first, and a UTC-kind input is left
            // as is. Convert.ToInt64 rounds half to even rather than truncating, so 1500.5 ms
            // becomes 1500.
            TimeSpan ts = dtDate.ToUniversalTime() - new DateTime(1970, 1, 1, 0, 0, 0, 0);
            return Convert.ToInt64(ts.TotalMilliseconds);
        }

        /// <summary>
        /// Get timestamp
        /// </summary>
        /// <param name="dtDate">特定时间日期</param>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long DateTimeToTimestampSeconds(DateTime dtDate)
        {
            // Rounds the same way in seconds: 10.5 s gives 10 and 11.5 s gives 12.
            TimeSpan ts = dtDate.ToUniversalTime() - new DateTime(1970, 1, 1, 0, 0, 0, 0);
            return Convert.ToInt64(ts.TotalSeconds);
        }
    }
}
