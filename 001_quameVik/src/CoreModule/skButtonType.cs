namespace quameVik.CoreModule
{
	/// <summary>
	/// Preset button type; None leaves every setting to the caller.
	/// </summary>
	public enum skButtonType
	{
		None
	}
}
