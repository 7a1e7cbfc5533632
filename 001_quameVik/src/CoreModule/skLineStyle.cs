namespace quameVik.CoreModule
{
	/// <summary>
	/// Line drawn beside the "more" icon or under a row.
	/// </summary>
	public enum skLineStyle
	{
		None,
		Normal,
		Line1,
		Line2,
		More
	}
}
