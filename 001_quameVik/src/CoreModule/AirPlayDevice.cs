namespace quameVik.CoreModule
{
	/// <summary>
	/// A device mirrored to this PC over USB or the network: its name and identifier, where its cast
	/// stands, and the last frame of its screen.
	/// </summary>
	public class AirPlayDevice
	{
		public string Name;

		public string DeviceID;

		public AirPlayState State;

		public System.Drawing.Image Image;
	}
}
