using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// A device of the helper library connected or disconnected: its state, address and port or code.
	/// </summary>
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	public delegate void DIH_ConnectChangedCallback_Delegate(uint status, string address, int code, IntPtr userData);
}
