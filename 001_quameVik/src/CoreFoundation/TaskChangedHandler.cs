namespace quameVik.CoreFoundation
{
    /// <summary>A task of the download queue was added, started, updated or deleted.</summary>
    public delegate void TaskChangedHandler(MultiThreadDownloadItemInfo info);
}
