namespace quameVik.CoreModule
{
	/// <summary>
	/// Android key code, as the phone-side input calls take it.
	/// </summary>
	public enum AndroidKeyCode
	{
	}
}
