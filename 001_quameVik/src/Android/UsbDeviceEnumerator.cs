using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Microsoft.Win32;

namespace quameVik.Android
{
	public partial class UsbDeviceEnumerator
	{
		static UsbDeviceEnumerator()
		{
			UsbDeviceEnumerator.USB = new UsbDeviceEnumerator(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397680));
		}

		public static UsbDeviceEnumerator USB;

		private string id;

		public UsbDeviceEnumerator(string id)
		{
			this.id = id;
			this.Refresh();
		}

		public string Id
		{
			get
			{
				return this.id;
			}
		}

		/// <summary>The device instance ids of this bus, as Windows lists them under Enum\Id.</summary>
		public List<string> InstanceIds { get; private set; }

		private void Refresh()
		{
			List<string> ids = new List<string>();
			try
			{
				using (RegistryKey bus = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\Enum\" + this.id))
				{
					if (bus != null)
					{
						foreach (string device in bus.GetSubKeyNames())
						{
							using (RegistryKey instances = bus.OpenSubKey(device))
							{
								if (instances != null)
									foreach (string instance in instances.GetSubKeyNames())
										ids.Add(this.id + "\\" + device + "\\" + instance);
							}
						}
					}
				}
			}
			catch (Exception)
			{
			}
			this.InstanceIds = ids;
		}

		internal static void ReloadInBackground()
		{
			Task.Run(delegate()
			{
				UsbDeviceEnumerator.USB = new UsbDeviceEnumerator(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397680));
			});
		}
	}
}
