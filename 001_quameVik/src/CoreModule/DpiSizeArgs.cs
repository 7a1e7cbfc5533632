/*
 * Event data holding an old and a new DPI value as unsigned integers.
 */
using System;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public class DpiSizeArgs : EventArgs
	{
		public uint old_dpi;

		public uint new_dpi;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public DpiSizeArgs()
		{
		}
	}
}
