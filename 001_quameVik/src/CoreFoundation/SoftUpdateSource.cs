namespace quameVik.CoreFoundation
{
    /// <summary>Where an app update was found. No member is named by the code yet.</summary>
    public enum SoftUpdateSource
    {
    }
}
