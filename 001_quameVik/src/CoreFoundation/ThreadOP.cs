namespace quameVik.CoreFoundation
{
    /// <summary>What ThreadMgr does with its thread registry.</summary>
    public enum ThreadOP
    {
        Add,
        Get,
        Remove,
    }
}
