using System;
using System.Collections.Specialized;
using System.Management;

namespace quameVik.Android
{
	internal sealed partial class UsbDeviceInfoParser
	{
		private UsbDeviceInfoParser()
		{
		}

		static UsbDeviceInfoParser()
		{
			UsbDeviceInfoParser.Instance = new UsbDeviceInfoParser();
		}

		internal StringDictionary Info { get; set; }

		public static UsbDeviceInfoParser Instance { get; }

		private string CleanId(string value)
		{
			return pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.kirOIvZcbP9(value, pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397663), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397618));
		}

		/// <summary>
		/// The name Windows gives the device whose id holds the cleaned id (WMI Win32_PnPEntity);
		/// the cleaned id itself when none is found or WMI is not there.
		/// </summary>
		private string ResolveName(string code, string id)
		{
			try
			{
				using (ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT Name, DeviceID FROM Win32_PnPEntity"))
				{
					foreach (ManagementBaseObject entity in searcher.Get())
					{
						string deviceId = entity["DeviceID"] as string;
						if (deviceId != null && deviceId.IndexOf(id, StringComparison.OrdinalIgnoreCase) >= 0 && entity["Name"] is string)
							return (string)entity["Name"];
					}
				}
			}
			catch (Exception)
			{
			}
			return id;
		}

		internal bool ParseHardwareId(string hardwareId)
		{
			string code = pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398027);
			string[] parts = hardwareId.Split(new string[]
			{
				pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397882)
			}, StringSplitOptions.RemoveEmptyEntries);
			string idPart = string.Empty;
			foreach (string part in parts)
			{
				if (pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.nz3OI8E3rTi(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.ZPXOIJW4l0Z(part, 2), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398050)))
				{
					switch (part[1])
					{
					case 'D':
						this.Info.Add(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398059), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.aJtOIKTo302(part, 4));
						code = pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.tirOIwsn3MC(part[3]);
						break;
					case 'E':
						idPart = part;
						break;
					case 'V':
						idPart = part;
						break;
					}
				}
			}
			string cleanedId = this.CleanId(idPart);
			if (!pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.nz3OI8E3rTi(cleanedId, String.Empty) && !pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.nz3OI8E3rTi(code, String.Empty))
			{
				this.Info.Add(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397988), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.JwcOIRGYpxt(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.uZ2OIGM9fvL(code, pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398066)), cleanedId.ToLower()));
				this.Info.Add(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398047), this.ResolveName(code, cleanedId));
				return true;
			}
			if (!pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.nz3OI8E3rTi(code, String.Empty))
			{
				this.Info.Add(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(398080), code);
				return true;
			}
			return false;
		}
	}
}
