namespace quameVik.CoreModule
{
	/// <summary>
	/// Action icon that a table cell shows beside its text.
	/// </summary>
	public enum skTableCellImageType
	{
		None,
		Show,
		Hit,
		Open,
		Option,
		Pop,
		Jump,
		Help,
		Cancel
	}
}
