using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// The USB connection of a device changed: its new status, the device and a detail text.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void USBDeviceConnectionStatusCallback(int status, string deviceId, string info, IntPtr userData);
}
