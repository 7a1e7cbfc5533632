namespace quameVik.CoreModule
{
    /// <summary>The mouse button of a remote-control event.</summary>
    public enum EventButton
    {
        Left,
        Right,
        Middle,
    }
}
