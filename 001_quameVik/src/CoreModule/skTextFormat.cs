namespace quameVik.CoreModule
{
	/// <summary>
	/// Formatting rule of a text box's content; a text box without one shows its text as typed.
	/// </summary>
	public class skTextFormat
	{
	}
}
