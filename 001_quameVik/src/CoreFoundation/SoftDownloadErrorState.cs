namespace quameVik.CoreFoundation
{
    /// <summary>Why an app package download failed. No member is named by the code yet.</summary>
    public enum SoftDownloadErrorState
    {
    }
}
