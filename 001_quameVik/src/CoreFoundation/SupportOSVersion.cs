namespace quameVik.CoreFoundation
{
    /// <summary>The phone OS versions an update package supports. No member is named by the code yet.</summary>
    public enum SupportOSVersion
    {
    }
}
