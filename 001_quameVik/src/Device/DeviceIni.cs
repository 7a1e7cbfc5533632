/*
 * Looks up device facts by device type in the config-server INI file through
 * IniClass.GetIniSectionKey, one section per kind of fact. Every lookup catches and logs its own
 * exceptions. A failed lookup falls back to an empty string, -1, or the unchanged device type.
 */
using System;
using System.Drawing;
using quameVik.Device;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
	public class DeviceIni
	{
		public DeviceIni()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}

		public static string GetIconNameByDevice(string strDeviceType, string strColor)
		{
			string text = string.Empty;

			try
			{
				Common.LogException(string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332768), strDeviceType, strColor), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332832));
				string text2;
				// The INI key is built from the device type, with one substring replaced, plus the
				// color. A null strDeviceType throws inside the try, so the method returns an
				// empty string.
				text2 = string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(34308), strDeviceType.Replace(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(3568), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(64778)), strColor);
				text = IniClass.GetIniSectionKey(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332904), text2, Folder.ConfigServerIniFile, 0);
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332928));
			}

			return text;
		}

		public static int GetDeviceSize(string strDeviceType)
		{
			int result;

			result = -1;
			string text;
			text = string.Empty;

			try
			{
				string text2 = strDeviceType.Replace(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(3568), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(64778));
				text = IniClass.GetIniSectionKey(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332990), text2, Folder.ConfigServerIniFile, 0);

				// A missing key keeps -1. Non-numeric text makes Convert.ToInt32 throw; the
				// exception is logged and -1 is still returned.
				if (!string.IsNullOrEmpty(text))
				{
					result = Convert.ToInt32(text);
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(332928));
			}

			return result;
		}

		public static string GetDeviceName(string strDeviceType)
		{
			Size text;
			text = Size.Empty;

			// Passes a throwaway Size.Empty, since callers of this overload want only the name.
			return GetDeviceName(strDeviceType, ref text);
		}

		public static string GetDeviceName(string strDeviceType, ref Size screenSize)
		{
			string text2;
			text2 = strDeviceType;

			try
			{
				string text = IniClass.GetIniSectionKey(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(27512), strDeviceType, Folder.ConfigServerIniFile, 0);

				if (!string.IsNullOrEmpty(text))
				{
					// The value must have exactly two ';' parts: a name and "width,height". For
					// example, "Name;640,1136" returns "Name" and sets screenSize to 640 by 1136.
					// Any other shape returns the input type and leaves screenSize unchanged.
					string[] array = text.Split(new char[]
					{
						';'
					}, StringSplitOptions.RemoveEmptyEntries);

					if (array.Length == 2)
					{
						text2 = array[0];
						string[] array2 = array[1].Split(new char[]
						{
							','
						}, StringSplitOptions.RemoveEmptyEntries);

						if (array2.Length == 2)
						{
							screenSize = new Size(Common.GetInteger(array2[0]), Common.GetInteger(array2[1]));
						}
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(333014));
			}

			return text2;
		}
	}
}
