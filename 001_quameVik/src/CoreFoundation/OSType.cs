namespace quameVik.CoreFoundation
{
    /// <summary>The Windows release OSHelper finds (Other elsewhere); ALL stands for every release.</summary>
    public enum OSType
    {
        Other,
        ALL,
        Win2K,
        XP,
        XP_SP2,
        WinXP64,
        Win2K3,
        Vista,
        Win7,
        Win8,
        Win10,
    }
}
