namespace quameVik.CoreModule
{
	/// <summary>
	/// Phone control keys and gestures a device can be sent.
	/// </summary>
	public enum EventControl
	{
		UpArrow,
		DownArrow,
		VolumeUp,
		VolumeDown,
		Home,
		HomeDouble,
		CenterControl,
		CenterNotify,
		Back
	}
}
