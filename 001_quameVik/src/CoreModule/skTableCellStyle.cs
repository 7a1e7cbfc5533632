namespace quameVik.CoreModule
{
	/// <summary>
	/// What a table cell shows.
	/// </summary>
	public enum skTableCellStyle
	{
		Text,
		Button,
		ButtonError,
		ButtonSuccess,
		Progress,
		ProgressSync
	}
}
