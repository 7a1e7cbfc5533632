using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// A video frame from a USB-mirrored device: its pixels at data, length bytes, width by height.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void QT_VideoCallback_Delegate(IntPtr handle, string deviceId, IntPtr data, int length, int width, int height);
}
