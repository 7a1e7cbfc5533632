namespace quameVik.CoreFoundation
{
    /// <summary>What a download task fetches; Ringtone and Application tasks are checked against earlier downloads of the same file.</summary>
    public enum ResourceClass
    {
        None,
        Application,
        Ringtone,
    }
}
