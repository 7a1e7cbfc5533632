namespace quameVik.CoreModule
{
    /// <summary>The kind of a remote-control touch event.</summary>
    public enum EventTouch
    {
        TouchDown,
        TouchMove,
        TouchUp,
        Wheel,
    }
}
