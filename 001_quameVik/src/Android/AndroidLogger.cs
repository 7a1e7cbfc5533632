using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Timers;


namespace quameVik.Android
{
    /// <summary>
    /// Logger
    /// </summary>
    public sealed class AndroidLogger
    {
        /// <summary>
        /// Single shared instance. It starts disabled with an empty folder and writes nothing until
        /// Enable is set.
        /// </summary>
        private static readonly AndroidLogger _useraction = new AndroidLogger();
        /// <summary>
        /// current log enable status
        /// </summary>
        private bool _Enable = false;

        /// <summary>
        /// Log folder
        /// </summary>
        private string _LogFolder = "";


        /// <summary>
        /// constructor
        /// </summary>
        private AndroidLogger()
        {
        }

        /// <summary>
        /// Get static instance of logger
        /// </summary>
        public static AndroidLogger Instance {
            get {
                return _useraction;
            }
        }

        /// <summary>
        /// Get/Set current log enable status
        /// </summary>
        public bool Enable {
            get {
                return _Enable;
            }
            set {
                _Enable = value;
            }
        }

        /// <summary>
        /// Get/Set log folder
        /// </summary>
        public string LogFolder {
            get {
                // The stored value is opened directly as the log file in Log, so it must name a
                // file, not a directory.
                return LogPath();
            }
            set {
                _LogFolder = value;
            }
        }

        /// <summary>
        /// Write exception to log file
        /// </summary>
        /// <param name="tag">event tag</param>
        /// <param name="ex">exception</param>
        public void Log(string tag, Exception ex)
        {
            // ex.ToString includes the exception type, message and stack trace.
            Log(string.Format("{0} -> {1}", tag, ex.ToString()));
        }

        /// <summary>
        /// Write text to log file
        /// </summary>
        /// <param name="text">message</param>
        public void Log(string text)
        {
            // When disabled, nothing is written, not even debug output.
            if (Enable == false) //Log 不被激活内记录日志
                return;

            // Any failure here is swallowed, so logging never throws to the caller.
            try {
                // In a custom format, '/' prints the current culture's date separator, which need
                // not be a slash.
                var timestamp = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss");

                var logMessage = string.Format("[{0}] {1}", timestamp, text);

                var logfile = LogPath();

                // Append mode creates the file if missing. Each call opens and closes the file.
                using (StreamWriter writer = new StreamWriter(logfile, true)) {
                    writer.WriteLine(logMessage);
                    System.Diagnostics.Debug.WriteLine(logMessage);
                    writer.Close();
                }
            } catch {
                // no any exception display for errors to log writing
            }
        }


        /// <summary>
        /// Return log file full path
        /// </summary>
        /// <returns>log file path</returns>
        private string LogPath()
        {
            return _LogFolder;
        }
    }
}
