namespace quameVik.CoreModule
{
	/// <summary>
	/// Buttons that a table tree node can show on its right side.
	/// </summary>
	public enum pdTreeButton
	{
		Add,
		Battery,
		Connecting,
		Delete,
		Disconnect,
		Lock,
		More,
		OK,
		Refresh,
		Safe
	}
}
