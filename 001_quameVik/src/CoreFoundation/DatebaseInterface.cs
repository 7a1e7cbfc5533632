using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>The download queue's store, opened on first use in the user's data folder.</summary>
    public static class DatebaseInterface
    {
        public static readonly MultiThreadDownloadDB _Instance = new MultiThreadDownloadDB(Path.Combine(Folder.UserAppDataEx, "DB", "Download.db"));
    }
}
