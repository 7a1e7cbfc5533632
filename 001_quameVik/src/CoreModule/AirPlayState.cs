namespace quameVik.CoreModule
{
	/// <summary>
	/// Where the cast of a device mirrored to this PC stands: its sender connected, or gone.
	/// </summary>
	public enum AirPlayState
	{
		Disconnected,
		Connected,
	}
}
