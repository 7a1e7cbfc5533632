namespace quameVik.CoreModule
{
	/// <summary>
	/// Buttons that a tree node can show on its right side.
	/// </summary>
	public enum skTreeButton
	{
		Add,
		Battery,
		Connecting,
		Disconnect,
		Lock,
		More,
		OK,
		Refresh,
		Safe
	}
}
