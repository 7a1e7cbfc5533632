/*
 * Keeps the install state of an Android companion daemon, mostly in static fields shared by all
 * instances. The static constructor sets the defaults, builds the shared Instance and subscribes a
 * completion handler to DownloadManager; per-device objects just carry an AndroidDevice. The path
 * and file-name properties build their text from fixed ids, and the install, uninstall and version
 * members report true.
 */
using System;
using System.Windows.Forms;
using quameVik;
using quameVik.Android.Packages;
using quameVik.Components;
using quameVik.CoreFoundation;
using static quameVik.Components.tbPlugins;


namespace quameVik.Android
{
    public partial class AndroidDeviceDaemonMgr
    {
        private static long _daemonFileSize;

        private static long _marketFileSize;

        private static bool _downloadSucceed;

        /// <summary>
        /// 当前设备
        /// </summary>
        private AndroidDevice _device;

        /// <summary>
        /// 安装状态
        /// </summary>
        private AndroidDaemonInstallState _installState;

        private static AndroidDaemonInstallState _daemonState;

        private static object _lockObject;

        private static readonly AndroidDeviceDaemonMgr _instance;

        private static bool _needLongWait;

        private bool _isForceInstall;
    
        /// <summary>
        /// 安装进度条类
        /// </summary>
        private InstallapplicationProgress _installProgress;

        private static bool _isInstalling;

        static AndroidDeviceDaemonMgr()
        {
            _daemonFileSize = 100L;
            _marketFileSize = 100L;
            _downloadSucceed = false;
            _daemonState = AndroidDaemonInstallState.NeedInstall;
            _lockObject = new object();
            _instance = new AndroidDeviceDaemonMgr();
            _needLongWait = false;
            _isInstalling = false;
            // The constructor catches and logs rather than throwing, because an exception escaping
            // a static constructor would make every later use of this type fail with
            // TypeInitializationException.
            try
            {
                // Removing the handler before adding it keeps DownloadManager from holding this
                // handler twice, even if it was already subscribed.
                DownloadManager.DownloadItemCompleted -= new MultiThreadDownloadCompletedHandler(OnDownloadItemCompleted);
                DownloadManager.DownloadItemCompleted += new MultiThreadDownloadCompletedHandler(OnDownloadItemCompleted);
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "AndroidDeviceDaemonMgr");
            }
        }

        /// <summary>
        /// Used only for the shared Instance, which therefore starts with a null device until
        /// Device is set.
        /// </summary>
        private AndroidDeviceDaemonMgr()
        {
        }

        /// <summary>
        /// Per-device objects share all the static state, such as DownloadSucceed and IsInstalling,
        /// with Instance and with each other.
        /// </summary>
        public AndroidDeviceDaemonMgr(AndroidDevice dev)
        {
            this._device = dev;
        }

        private static void OnDownloadItemCompleted(object sender, MultiThreadDownloadCompletedEventArgs e)
        {
        }

        /// <summary>
        /// Plain stand-in for the obfuscator's string table: decodes nothing and returns an opaque
        /// token built from the id ("S" + number).
        /// </summary>
        private static object GetResourceString(int id)
        {
            // The result is always a string, so the string casts in the properties below always
            // succeed.
            return "S" + id;
        }

        internal AndroidDevice Device
        {
            get
            {
                return this._device;
            }
            set
            {
                this._device = value;
            }
        }
    	
    	/// <summary>
    	/// A fresh string is built on each read, since no value is cached.
    	/// </summary>
    	public static string DAEMONPATH
    	{
    		get
    		{
    			return (string)GetResourceString(438211);
    		}
    	}
    	
    	public static string DAEMON_ID => (string)GetResourceString(515693);

        public static string DAEMON_FILENAME => (string)GetResourceString(17551);

        public static string MARKETPATH => (string)GetResourceString(207051);

        public static string MARKET_FILENAME => (string)GetResourceString(640980);

        //单例
        public static AndroidDeviceDaemonMgr Instance => AndroidDeviceDaemonMgr._instance;

        public bool UninstallDaemon()
        {
            return true;
        }

        /// <summary>
        /// Static, so setting it through any one device is seen by all of them.
        /// </summary>
        internal static bool DownloadSucceed
        {
            get
            {
                return AndroidDeviceDaemonMgr._downloadSucceed;
            }
            set
            {
                AndroidDeviceDaemonMgr._downloadSucceed = value;
            }
        }

        /// <summary>
        /// 是否低于当前版本
        /// </summary>
        public bool IsLowerVersion => true;

        /// <summary>
        /// 安装伴侣
        /// </summary>
        /// <param name="flag">是否强制安装</param>
        public bool InstallDeamon(bool flag)
        {
            return true;
        }

        /// <summary>
        /// Read-only here; within this class, only the static constructor assigns _isInstalling,
        /// setting it to false.
        /// </summary>
        internal static bool IsInstalling
        {
            get
            {
                return AndroidDeviceDaemonMgr._isInstalling;
            }
        }

        public static void ThreadUpdateDaemon()
        {
        }
    }
}
