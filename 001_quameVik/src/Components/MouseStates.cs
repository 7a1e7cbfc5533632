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
        Disabled,
        // Short names used by the drawing helpers and the program's forms.
        Normal,
        Hover,
        Down,
        Up,
        None
    }
}
