namespace quameVik.CoreFoundation
{
    /// <summary>The running request of a download task; setting ABORT makes the worker stop after the current block.</summary>
    public class MultiThreadDownloadRequest
    {
        public string RequestUrl { get; set; }

        public volatile bool ABORT;
    }
}
