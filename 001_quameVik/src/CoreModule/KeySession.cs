namespace quameVik.CoreModule
{
	/// <summary>
	/// Sections of the settings file; the member's name is the section's name.
	/// </summary>
	public enum KeySession
	{
		Setting
	}
}
