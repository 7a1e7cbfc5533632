namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of an action sent to the phone.
	/// </summary>
	public enum EventAction
	{
	}
}
