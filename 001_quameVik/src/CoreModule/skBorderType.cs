namespace quameVik.CoreModule
{
	/// <summary>
	/// Which edges and corners of a border are drawn. Values at or below None draw no border.
	/// </summary>
	[System.Flags]
	public enum skBorderType
	{
		Empty = -1,
		None = 0,
		Left = 1,
		Top = 2,
		Right = 4,
		Bottom = 8,
		Full = Left | Top | Right | Bottom,
		RightTopBottom = Right | Top | Bottom,
		TopLeft = 16,
		TopRight = 32,
		BottomRight = 64,
		BottomLeft = 128,
		Round = TopLeft | TopRight | BottomRight | BottomLeft,
		RoundedRectangle = Round,
		Corner = 256,
		FullBorder = 512,
		LeftBorder = 1024,
		TopBorder = 2048,
		RightBorder = 4096,
		BottomBorder = 8192
	}
}
