namespace quameVik.CoreModule
{
	/// <summary>
	/// How text that does not fit is broken.
	/// </summary>
	public enum skLineBreakMode
	{
		WordWrap,
		TailTruncation
	}
}
