namespace quameVik.CoreFoundation
{
    /// <summary>A download task has ended (done, failed or stopped).</summary>
    public delegate void MultiThreadDownloadCompletedHandler(object sender, MultiThreadDownloadCompletedEventArgs e);
}
