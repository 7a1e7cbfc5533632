namespace quameVik.CoreModule
{
    /// <summary>The kind of a remote-control key event.</summary>
    public enum EventKeyboard
    {
        KeyDownAndUp,
    }
}
