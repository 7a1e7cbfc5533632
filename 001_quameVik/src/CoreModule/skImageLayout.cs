namespace quameVik.CoreModule
{
	/// <summary>
	/// Direction in which the state frames of an image strip follow one another.
	/// </summary>
	public enum skImageLayout
	{
		Horizontal,
		Vertical
	}
}
