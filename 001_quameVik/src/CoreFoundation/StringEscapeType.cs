namespace quameVik.CoreFoundation
{
    /// <summary>How MyJson escapes string characters: Default escapes quotes, backslash and control characters only.</summary>
    public enum StringEscapeType
    {
        Default,
    }
}
