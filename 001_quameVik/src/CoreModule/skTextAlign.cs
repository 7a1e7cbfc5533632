namespace quameVik.CoreModule
{
	/// <summary>
	/// Horizontal alignment of the items of a label.
	/// </summary>
	public enum skTextAlign
	{
		Left
	}
}
