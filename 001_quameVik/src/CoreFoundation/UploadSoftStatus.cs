namespace quameVik.CoreFoundation
{
    /// <summary>The state of an app package sent to the phone.</summary>
    public enum UploadSoftStatus
    {
        Downloaded,
    }
}
