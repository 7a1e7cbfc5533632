/*
 * Sets up NLog logging for the app and exposes the paths of its log files. The static constructor
 * of AirLog first removes a marker file if one is present. It then builds one configuration that
 * sends Debug-and-above messages from every logger, through asynchronous wrappers, to a colored
 * console and to a rolling text file under the user program data folder, and installs it globally.
 * The path properties are rebuilt from Folder locations on each read. AirLogDB holds a DataSet, a
 * DataTable, a file path and two static lock objects that its static constructor creates.
 */
using System;
using System.IO;

using quameVik.CoreFoundation;
using NLog;
using NLog.Config;
using NLog.Targets;
using System.Data;

namespace quameVik.Android
{
    public class AirLog
    {
        /// <summary>
        /// 写入logs数据库的时候的锁
        /// </summary>
        static object lockObj = new object();

        /// <summary>
        /// Each path property recombines its parts on every read, so it follows any change in the
        /// Folder locations; this one is DocumentFolderEx joined with DefaultLogExceptionToday.log.
        /// </summary>
        public static string ExceptionLogOfToday
        {
            get
            {
                return Path.Combine(Folder.DocumentFolderEx, "DefaultLogExceptionToday.log");
            }
        }
        public static string LogOfToday
        {
            get
            {
                return Path.Combine(Folder.DocumentFolderEx, "DefaultLogToday.log");
            }
        }
        public static string DefaultExceptionLogOfToday
        {
            get
            {
                return Path.Combine(Folder.UserProgamData, "crash", "log-crash.log");
            }
        }
        public static string DefaultLogOfToday
        {
            get
            {
                return Path.Combine(Folder.UserProgamData, "logs", "log-info.log");
            }
        }

        /// <summary>
        /// Returns a new one-element array on each read, holding the thumbnail-info.log path inside
        /// the streaming subfolder.
        /// </summary>
        public static string[] StreamingLogOfToday
        {
            get
            {
                var thumbnail = Path.Combine(Folder.UserProgamData, "streaming", "thumbnail-info.log");
                return new string[] { thumbnail };

            }
        }

        
        public static AirUser mUser;
        /// <summary>
        /// Set to true at the end of the static constructor when a logDecryption.cs file exists in
        /// DocumentFolderEx; the file target setup reads it to decide on size-based archiving.
        /// </summary>
        public static bool mCanDecrypt;

        static NLog.Logger mLogger;

        static AirLog()
        {
            {
                //这里生成log不一定需要加密，应为只要是打开了，就是需要测试，才开的
                try
                {
                    var fileDecryption = Path.Combine(Folder.DocumentFolderEx, "logdecryption.cs");
                    // Opening with FileMode.Open throws when the file is absent, which jumps to
                    // the empty catch, so the delete runs only for an existing, openable file; any
                    // IO error here is swallowed and logging setup continues.
                    new FileStream(fileDecryption, FileMode.Open).Close();
                    if(File.Exists(fileDecryption))
                        File.Delete(fileDecryption);
                }
                catch(Exception)
                {
                }
                var config = new LoggingConfiguration();
                var consoleTarget = new ColoredConsoleTarget();
                config.AddTarget("console", consoleTarget);

                var fileTarget = new FileTarget();
                config.AddTarget("file", fileTarget);

                // Each line starts with the level's first letter in brackets, such as [D] for
                // Debug or [E] for Error, then the long date and the message.
                consoleTarget.Layout = "[${level:format=FirstCharacter}] ${longdate} ${m}";

                // Resolves to UserProgamData/logs/log-info.txt, a .txt name beside the .log path
                // that DefaultLogOfToday reports.
                fileTarget.FileName = string.Format(@"{0}.txt", Path.Combine(Folder.UserProgamData, "logs","log-info"));
                fileTarget.Layout = "[${level:format=FirstCharacter}] ${longdate} ${m}";
                // Keeping the file open avoids reopening it on every write; at most seven archived
                // files are kept.
                fileTarget.KeepFileOpen = true;
                fileTarget.MaxArchiveFiles = 7;
                if (!mCanDecrypt)
                {
                    // Rolls the file into an archive once it passes 50 * 1024 * 1024 = 52,428,800
                    // bytes.
                    fileTarget.ArchiveAboveSize = 50 * 1024 * 1024;
                }

                // AsyncTargetWrapper queues events and writes them on a background thread, so
                // callers don't block on disk or console output.
                var asyncFileWrapper = new NLog.Targets.Wrappers.AsyncTargetWrapper(fileTarget);
                var asyncFileWrapper1 = new NLog.Targets.Wrappers.AsyncTargetWrapper(consoleTarget);
                // Both rules match every logger name and accept Debug and higher, so each message
                // reaches both the console and the file.
                var align = new LoggingRule("*", LogLevel.Debug, asyncFileWrapper1);
                config.LoggingRules.Add(align);
                var align1 = new LoggingRule("*", LogLevel.Debug, asyncFileWrapper);
                config.LoggingRules.Add(align1);

                // Assigning the configuration applies it to all loggers, so it comes only after
                // the targets and rules are complete.
                LogManager.Configuration = config;
            }

            if (File.Exists(Path.Combine(Folder.DocumentFolderEx, "logDecryption.cs")))
            {
                mCanDecrypt = true;
            }
        }

        /// <summary>
        /// 一条普通的log，什么类型都可以
        /// </summary>
        /// <param name="text"></param>
        public static void Log(string text)
        {
        }

        /// <summary>
        /// 写入log数据库
        /// </summary>
        /// <param name="key"></param>
        /// <param name="level"></param>
        /// <param name="text"></param>
        public static void L(AirModelKey key, AirLogLevel level, string text)
        {
            // Forwards unchanged to the Log overload with the same arguments.
            Log(key, level, text);
        }

        public static void Log(AirModelKey key, AirLogLevel level, string text)
        {
            
        }

        /// <summary>
        /// crash report
        /// </summary>
        /// <param name="strUserID"></param>
        /// <param name="strDeviceID"></param>
        /// <param name="strContent"></param>
        public static void LogUnhandleException(string strUserID, string strDeviceID, string strContent)
        {
        }


        static AirLogDB mAirLogDB
        {
            // NoInlining keeps this getter as a real call rather than letting the JIT copy it into
            // callers.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get => default(AirLogDB);
        }

        static void AddLogToDatabase(JsonObject log)
        {
        }
    }

    public class AirLogDB
    {
        string mFilePath;

        string mPath
        {
            get => default(string);
        }

        DataSet mDs;
        DataTable mTable;

        static AirLogDB _instance;

        /// <summary>
        /// Both lock objects are readonly and are created once in the static constructor, before
        /// any member of the class can lock on them.
        /// </summary>
        readonly static object lockTable;
        readonly static object lockLog;

        public static AirLogDB GetInstance()
        {
            return default(AirLogDB);
        }

        /// <summary>
        /// Private, so instances can be created only from code inside AirLogDB.
        /// </summary>
        private AirLogDB()
        {
        }

        public int GetCount()
        {
            return default(int);
        }

        public DataRow[] GetAllRow()
        {
            return default(DataRow[]);
        }

        public void AddRow(string strJson)
        {
        }

        public void DeleteRow(DataRow row)
        {
        }

        public void DeleteRow(DataRow[] rows)
        {
        }

        public void RemoveExpireLogs(object para)
        {
        }

        static void ListFiles(DirectoryInfo currentFolder)
        {
        }

        void DeleteRowInner(DataRow[] rows, bool save)
        {
        }

        public void SaveDataTable()
        {
        }

        static AirLogDB()
        {
            // Starts with no cached instance.
            AirLogDB._instance = null;
            lockTable = new object();
            lockLog = new object();
        }
    }
}
