using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// The video of an Android device ended.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void Android_VideoCallback_Disconnect_Delegate(IntPtr handle, string deviceId);
}
