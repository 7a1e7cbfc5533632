namespace quameVik.CoreFoundation.UsbDriverManager
{
	/// <summary>
	/// The USB connection of a mirrored device, as its driver reports it.
	/// </summary>
	public enum USBConnectionStatus
	{
		Disconnected,
		Connected,
	}
}
