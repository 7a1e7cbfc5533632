using System.IO;

namespace quameVik.Android
{
    /// <summary>The folders of this program's data.</summary>
    public static class AirPath
    {
        public static class PathData
        {
            /// <summary>Where crash reports go.</summary>
            public static string CRASH_FILE
            {
                get { return Path.Combine(AirSetting.GetUserDataFolder(), "Crash") + Path.DirectorySeparatorChar; }
            }
        }

        public static class PathUpdate
        {
            /// <summary>Where downloaded update packages go.</summary>
            public static string ZIP_UPDATE_DIR
            {
                get { return Path.Combine(AirSetting.GetUserDataFolder(), "Update") + Path.DirectorySeparatorChar; }
            }
        }
    }
}
