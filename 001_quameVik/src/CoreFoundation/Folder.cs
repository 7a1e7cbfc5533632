using System;
using System.IO;
using System.Reflection;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The program's folders and the running program's type. Every folder is created on first use.
    /// </summary>
    public static class Folder
    {
        private static RunType? _appType;

        /// <summary>
        /// The running program; unless set by the start, taken from the executable's name
        /// (a name ending in "Cast" is the cast program).
        /// </summary>
        public static RunType AppType
        {
            get
            {
                if (_appType == null)
                    _appType = AppName.EndsWith("Cast", StringComparison.OrdinalIgnoreCase) ? RunType.AirDroidCast : RunType.AirDroid;
                return _appType.Value;
            }
            set { _appType = value; }
        }

        public static bool IsAirDroid { get { return AppType == RunType.AirDroid; } }
        public static bool IsAirDroidPersonal { get { return AppType == RunType.AirDroid; } }
        public static bool IsAirDroidBusiness { get { return AppType == RunType.AirDroidBusiness; } }
        public static bool IsAirDroidCast { get { return AppType == RunType.AirDroidCast || AppType == RunType.CastSender || AppType == RunType.CastReceiver; } }

        private static string AppName
        {
            get
            {
                Assembly asm = Assembly.GetEntryAssembly() ?? typeof(Folder).Assembly;
                return Path.GetFileNameWithoutExtension(asm.Location);
            }
        }

        /// <summary>The folder of the executable.</summary>
        public static string AppFolder
        {
            get
            {
                Assembly asm = Assembly.GetEntryAssembly() ?? typeof(Folder).Assembly;
                return Path.GetDirectoryName(asm.Location);
            }
        }

        /// <summary>The program's folder in the user's documents.</summary>
        public static string DocumentFolder
        {
            get { return CheckFolder(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), AppName)); }
        }

        /// <summary>The program's folder in the user's application data.</summary>
        public static string DocumentFolderEx
        {
            get { return CheckFolder(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppName)); }
        }

        public static string ApplicationDataFolder { get { return DocumentFolderEx; } }

        public static string UserAppDataEx { get { return DocumentFolderEx; } }

        /// <summary>Logs and data kept on this machine only.</summary>
        public static string UserProgamData
        {
            get { return CheckFolder(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), AppName)); }
        }

        public static string AppDataFolderCommon { get { return UserProgamData; } }

        public static string LogFolder { get { return CheckFolder(Path.Combine(DocumentFolderEx, "Log")); } }

        public static string ExceptionFolder { get { return CheckFolder(Path.Combine(DocumentFolderEx, "Exception")); } }

        public static string CacheFolder { get { return CheckFolder(Path.Combine(DocumentFolderEx, "Cache")); } }

        public static string ScreenShotFolder { get { return CheckFolder(Path.Combine(DocumentFolder, "Screenshot")); } }

        /// <summary>Where received and converted files go by default.</summary>
        public static string AirDroidExcuteFilesFolderEx { get { return DocumentFolder; } }

        public static string ConfigIniFile { get { return Path.Combine(DocumentFolderEx, "Config.ini"); } }

        public static string ConfigServerIniFile { get { return Path.Combine(DocumentFolderEx, "ConfigServer.ini"); } }

        /// <summary>Creates the folder when it is missing and returns it.</summary>
        public static string CheckFolder(string folder)
        {
            if (!string.IsNullOrEmpty(folder) && !Directory.Exists(folder))
                Directory.CreateDirectory(folder);
            return folder;
        }

        /// <summary>Deletes the folder's files and subfolders; the folder stays. Files in use are skipped.</summary>
        public static void ClearFolder(string folder)
        {
            if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder))
                return;
            foreach (string file in Directory.GetFiles(folder))
            {
                try { File.Delete(file); }
                catch (Exception) { }
            }
            foreach (string dir in Directory.GetDirectories(folder))
            {
                try { Directory.Delete(dir, true); }
                catch (Exception) { }
            }
        }

        /// <summary>A new empty folder under the program's temporary folder.</summary>
        public static string GetTempFolder()
        {
            return CheckFolder(Path.Combine(Path.GetTempPath(), AppName, Guid.NewGuid().ToString("N")));
        }

        /// <summary>A new file name under the program's temporary folder; the file is not created.</summary>
        public static string GetTempFilePath()
        {
            return Path.Combine(CheckFolder(Path.Combine(Path.GetTempPath(), AppName)), Guid.NewGuid().ToString("N") + ".tmp");
        }

        /// <summary>The path of a file or folder of that name on the desktop.</summary>
        public static string GetDesktopPath(string name)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), name);
        }
    }
}
