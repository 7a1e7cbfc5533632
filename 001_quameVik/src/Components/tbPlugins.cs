/*
 * A static registry of shared services: Apple and Android package readers, a multi-thread download
 * manager, a player and a login plugin. Code sets each one through its property and reads it back
 * from anywhere in the process.
 */
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public class tbPlugins
    {
        /// <summary>
        /// These fields are static, so one value is shared by every caller. Each starts null, so
        /// readers must check for null until something assigns it.
        /// </summary>
        static private IPackageReader _AppleReader = null;
        static private IPackageReader _AndroidReader = null;
        static private MultiThreadDownload _DownloadManager = null;
        static private IPluginPlayer _Player = null;
        static private IPluginLogin _Login = null;
        /// <summary>
        /// An instance holds no state; all members are static.
        /// </summary>
        public tbPlugins()
        {
        }

        public static IPackageReader AppleReader
        {
            get { return _AppleReader; }
            set { _AppleReader = value; }
        }

        public static IPackageReader AndroidReader
        {
            get { return _AndroidReader; }
            set { _AndroidReader = value; }
        }

        public static MultiThreadDownload DownloadManager
        {
            get { return _DownloadManager; }
            set { _DownloadManager = value; }
        }

        public static IPluginPlayer Player
        {
            get { return _Player; }
            set { _Player = value; }
        }

        public static IPluginLogin Login
        {
            get { return _Login; }
            set { _Login = value; }
        }
    }
}
