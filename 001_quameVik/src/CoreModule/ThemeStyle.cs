namespace quameVik.CoreModule
{
	/// <summary>
	/// Light or dark look of a control.
	/// </summary>
	public enum ThemeStyle
	{
		Light
	}
}
