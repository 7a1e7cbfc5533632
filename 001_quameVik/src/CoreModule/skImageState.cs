namespace quameVik.CoreModule
{
	/// <summary>
	/// Number of state frames an image strip holds; the value is the frame count.
	/// </summary>
	public enum skImageState
	{
		OneState = 1,
		TwoState = 2,
		ThreeState = 3,
		FourState = 4,
		SixState = 6,
		NineState = 9
	}
}
