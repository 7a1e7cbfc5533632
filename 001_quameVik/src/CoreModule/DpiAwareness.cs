namespace quameVik.CoreModule
{
	/// <summary>
	/// DPI mode written for the program into the compatibility settings; the value's name is what is written.
	/// </summary>
	public enum DpiAwareness
	{
		System_Aware
	}
}
