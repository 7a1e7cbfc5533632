namespace quameVik.CoreFoundation
{
    public delegate void MultiThreadDownloadItemHandler(MultiThreadDownloadItem item);
}
