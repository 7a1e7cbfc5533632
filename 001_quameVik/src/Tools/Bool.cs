namespace quameVik.Tools
{
    /// <summary>The Win32 BOOL that Win32's calls return.</summary>
    public enum Bool
    {
        False = 0,
        True = 1,
    }
}
