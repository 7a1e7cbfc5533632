using System;
using System.IO;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Fixed paths of the program's support files.
	/// </summary>
	public static class MyStrings
	{
		/// <summary>
		/// Folder of the Bluetooth support files, ending with a separator.
		/// </summary>
		public static string PathBluetoothSupport
		{
			get
			{
				return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BluetoothSupport") + Path.DirectorySeparatorChar;
			}
		}
	}
}
