namespace quameVik.CoreFoundation.UsbDriverManager
{
	/// <summary>
	/// The outcome of installing the USB driver of a mirrored device (MyAirPlay.InstallUsbDriver).
	/// </summary>
	public class InstallDriverArg : System.EventArgs
	{
	}
}
