namespace quameVik.CoreModule
{
	/// <summary>
	/// An error of adb while mirroring a phone on USB (MyAirPlay.AdbError).
	/// </summary>
	public class AdbEventArgs : System.EventArgs
	{
	}
}
