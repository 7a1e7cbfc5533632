namespace quameVik.Components
{
    public enum MouseStates
    {
        /// <summary>
        /// MouseLeave is 0 and is the default state.
        /// </summary>
        MouseLeave,
        MouseHover,
        MouseDown,
        MouseMove,
        MouseEnter,
        MouseUp,
        Disabled
    }
}
