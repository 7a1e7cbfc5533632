namespace quameVik.CoreFoundation
{
    /// <summary>The store region an update package is offered in. No member is named by the code yet.</summary>
    public enum RegionState
    {
    }
}
