namespace quameVik.CoreModule
{
	/// <summary>
	/// Helpers about the rights the program runs with; the windows import it by name.
	/// </summary>
	public static class PrivilegeUtil
	{
	}
}
