using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// A video frame from an Android device, with its time stamp.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void Android_VideoCallback_Delegate(IntPtr handle, string deviceId, IntPtr data, int length, int width, int height, long timestamp);
}
