namespace quameVik.CoreFoundation
{
    /// <summary>The sub-kind of a download task's resource, filtered on with ResourceClass.</summary>
    public enum ResourceType
    {
        None,
    }
}
