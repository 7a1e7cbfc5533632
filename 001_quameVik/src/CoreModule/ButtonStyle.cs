namespace quameVik.CoreModule
{
	/// <summary>
	/// Look of a button as the designers name it.
	/// </summary>
	public enum ButtonStyle
	{
		SystemCtrl
	}
}
