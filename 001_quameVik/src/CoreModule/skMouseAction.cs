namespace quameVik.CoreModule
{
	/// <summary>
	/// What a press of the mouse on a borderless window does: nothing, move it or resize it.
	/// </summary>
	public enum skMouseAction
	{
		None,
		FormMove,
		FormResize
	}
}
