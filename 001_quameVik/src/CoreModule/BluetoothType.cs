namespace quameVik.CoreModule
{
	/// <summary>
	/// Kind of a Bluetooth device; Other when it is not known.
	/// </summary>
	public enum BluetoothType
	{
		Other
	}
}
