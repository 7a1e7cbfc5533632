namespace quameVik.CoreFoundation
{
    /// <summary>The store an app package came from. No member is named by the code yet.</summary>
    public enum tbTuiType
    {
    }
}
