namespace quameVik.CoreFoundation
{
    /// <summary>The kind of an app package. No member is named by the code yet.</summary>
    public enum PackageType
    {
    }
}
