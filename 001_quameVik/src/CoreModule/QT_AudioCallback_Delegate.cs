using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// An audio block from a USB-mirrored device: length bytes at data.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void QT_AudioCallback_Delegate(IntPtr handle, string deviceId, IntPtr data, int length);
}
