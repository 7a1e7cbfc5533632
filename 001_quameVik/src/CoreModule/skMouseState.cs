namespace quameVik.CoreModule
{
	/// <summary>
	/// Mouse state of a control; it picks the frame of a state image. Normal and Hover are other names of MouseLeave and MouseHover.
	/// </summary>
	public enum skMouseState
	{
		MouseLeave,
		MouseHover,
		MouseDown,
		MouseUp,
		MouseEnter,
		MouseFocus,
		MouseCheckEnter,
		MouseCheckLeave,
		StateDown,
		StateDownFocus,
		StateDownHover,
		None,
		Normal = MouseLeave,
		normal = MouseLeave,
		Hover = MouseHover,
		MouseOver = MouseHover
	}
}
