namespace quameVik.Android
{
	/// <summary>
	/// Plain mutable holder. End is a separate flag and is never derived from State.
	/// </summary>
	public class GetRootControl
	{
		public bool End;

		public AirRootState State;

		public AirDevice Device;
	}
}
