namespace quameVik.CoreModule
{
	/// <summary>
	/// A device mirrored to this PC over USB or the network: its name and identifier.
	/// </summary>
	public class AirPlayDevice
	{
		public string Name;

		public string DeviceID;
	}
}
