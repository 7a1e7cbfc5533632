namespace quameVik.CoreFoundation
{
    /// <summary>Progress of a download task.</summary>
    public delegate void MultiThreadDownloadHandler(MultiThreadDownloadItemInfo info);
}
