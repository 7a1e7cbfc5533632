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

		internal static void ReloadInBackground()
		{
			Task.Run(delegate()
			{
				UsbDeviceEnumerator.USB = new UsbDeviceEnumerator(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(397680));
			});
		}
	}
}
