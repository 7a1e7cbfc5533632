namespace quameVik.CoreModule
{
	/// <summary>
	/// Keys of the settings file; the member's name is the key's name.
	/// </summary>
	public enum SettingKey
	{
		IsNeedVIP,
		Language
	}
}
