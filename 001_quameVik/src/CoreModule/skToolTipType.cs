namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of tooltip a message shows.
	/// </summary>
	public enum skToolTipType
	{
	}
}
