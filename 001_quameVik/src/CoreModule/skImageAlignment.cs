namespace quameVik.CoreModule
{
	/// <summary>
	/// Where an image or icon is placed within its rectangle.
	/// </summary>
	public enum skImageAlignment
	{
		None,
		Left,
		Right,
		Top,
		Bottom,
		Center,
		TopLeft,
		TopCenter,
		TopRight,
		MiddleLeft,
		MiddleCenter,
		MiddleRight,
		BottomLeft,
		BottomCenter,
		BottomRight,
		ImageAboveText
	}
}
