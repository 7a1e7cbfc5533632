namespace quameVik.Android
{
    /// <summary>Work handed to a pool thread with its state, as the download-to-PC steps take it.</summary>
    public delegate void ThreadPoolRunDelegate(object state);
}
