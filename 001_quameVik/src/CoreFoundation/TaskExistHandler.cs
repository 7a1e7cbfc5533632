namespace quameVik.CoreFoundation
{
    /// <summary>A task for the same file is already in the download queue.</summary>
    public delegate void TaskExistHandler(MultiThreadDownloadItemInfo info);
}
