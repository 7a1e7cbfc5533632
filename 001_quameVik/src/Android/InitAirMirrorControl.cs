namespace quameVik.Android
{
	/// <summary>
	/// Plain mutable holder. End is a separate flag and is never derived from State.
	/// </summary>
	public class InitAirMirrorControl
	{
		public bool End;

		public AirMirrorInitState State;

		public AirDevice Device;
	}
}
