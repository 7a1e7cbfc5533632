namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of an on-screen key of a touch mapping.
	/// </summary>
	public enum skKeyType
	{
	}
}
