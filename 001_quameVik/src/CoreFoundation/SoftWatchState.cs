namespace quameVik.CoreFoundation
{
    /// <summary>Whether an installed app is watched for updates. No member is named by the code yet.</summary>
    public enum SoftWatchState
    {
    }
}
