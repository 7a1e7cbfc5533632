/*
 * Declares OLE32 structured storage entry points for creating, opening and probing compound files,
 * plus a path check that accepts any string.
 */
using System;
using System.Runtime.InteropServices;
using quameVik.CoreFoundation;

namespace NativeStorage
{
	internal sealed class StorageNativeMethods
	{
		/// <summary>
		/// PreserveSig false turns a failing HRESULT into a thrown exception and returns the
		/// interface from the native out parameter.
		/// </summary>
		[DllImport("ole32.dll", EntryPoint = "StgCreateDocfile", PreserveSig = false)]
		[return: MarshalAs(UnmanagedType.Interface)]
		internal static extern IStorage CreateDocfile([MarshalAs(UnmanagedType.LPWStr)] string p0, uint p1, uint p2);

		/// <summary>
		/// PreserveSig keeps its default here, so the raw HRESULT comes back as an int.
		/// </summary>
		[DllImport("ole32.dll", EntryPoint = "StgIsStorageFile")]
		private static extern int IsStorageFile([MarshalAs(UnmanagedType.LPWStr)] string p0);

		[DllImport("ole32.dll", EntryPoint = "StgOpenStorage", PreserveSig = false)]
		[return: MarshalAs(UnmanagedType.Interface)]
		internal static extern IStorage OpenStorage([MarshalAs(UnmanagedType.LPWStr)] string p0, nint p1, uint p2, nint p3, uint p4);

		/// <summary>
		/// Returns true for any argument, including null.
		/// </summary>
		public static bool IsValidPath(string a)
		{
			return true;
		}
	}
}
