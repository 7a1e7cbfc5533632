namespace quameVik.CoreFoundation
{
    /// <summary>The end states of a download task as the transfer list names them; the same numbers as TaskState's.</summary>
    public enum MultiThreadDownloadState
    {
        Succeed = TaskState.DownloadSucceed,
        Failed = TaskState.NetworkError,
    }
}
