namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of a recorded input action item.
	/// </summary>
	public enum scActionType
	{
	}
}
