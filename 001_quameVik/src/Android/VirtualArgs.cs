/*
 * Event data carrying a VirtualType result and an error message that starts empty.
 */
using AidLib;
using AIRDROIDCORE.Android;
using quameVik.CoreFoundation;
using System;

namespace quameVik.Android
{
	public class VirtualArgs : EventArgs
	{
		public string ErrMsg;
		public VirtualType Result;

		public VirtualArgs()
		{
			ErrMsg = string.Empty;
		}
	}
}
