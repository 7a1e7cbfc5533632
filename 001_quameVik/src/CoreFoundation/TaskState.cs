namespace quameVik.CoreFoundation
{
    /// <summary>The state of a download task in MultiThreadDownload's queue; stored as its number.</summary>
    public enum TaskState
    {
        Waiting,
        Downloading,
        Stopping,
        Stopped,
        DownloadSucceed,
        NetworkError,
        StoringError,
        UnlawfulTermination,
        DeleteWaiting,
    }
}
