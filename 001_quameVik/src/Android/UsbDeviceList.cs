/*
 * Keeps one shared object, built by the static constructor, whose properties expose its USB device
 * lists and its ConnectMode.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class UsbDeviceList
	{
		private UsbDeviceList()
		{
		}

		public UsbDeviceList(UsbDeviceEnumerator enumerator)
		{
		}

		/// <summary>
		/// Returns the same object every time, since the static constructor sets the readonly field
		/// only once.
		/// </summary>
		public static UsbDeviceList Instance
		{
			get
			{
				return UsbDeviceList.instance;
			}
		}

		/// <summary>
		/// Returns the stored list itself, not a copy, so any change a caller makes is seen by
		/// every caller.
		/// </summary>
		public List<UsbDevice> UsbDevices
		{
			get
			{
				return this.usbDevices;
			}
		}

		public List<UsbDevice> CurrentAndroidDevices
		{
			get
			{
				return this.currentAndroidDevices;
			}
		}

		public ConnectMode DebugMode
		{
			get
			{
				return this.debugMode;
			}
		}

		public List<UsbDevice> NoneDebugDevices
		{
			get
			{
				return this.noneDebugDevices;
			}
		}

		static UsbDeviceList()
		{
			UsbDeviceList.instance = new UsbDeviceList();
		}

		private static readonly UsbDeviceList instance;

		private List<UsbDevice> usbDevices;

		private List<UsbDevice> currentAndroidDevices;

		private ConnectMode debugMode;

		private List<UsbDevice> noneDebugDevices;
	}
}
