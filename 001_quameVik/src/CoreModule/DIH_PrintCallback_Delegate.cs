using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// A log line from the device helper library, with its level.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void DIH_PrintCallback_Delegate(string message, int level, IntPtr userData);
}
