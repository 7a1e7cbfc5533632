using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Runtime.InteropServices.ComTypes;
using System.Threading.Tasks;
using quameVik.CoreFoundation;
using Microsoft.Win32;

namespace quameVik.Android
{
	public class UsbDevice : IUSB
	{
		internal UsbDevice()
		{
		}

		public void DownloadInstallDriver()
		{
			WebClient webClient = new WebClient();
			webClient.DownloadFile(pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(450175), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(450286));
			Task.Factory.StartNew(delegate()
			{
				Process.Start(new ProcessStartInfo
				{
					FileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(450328)),
					Verb = pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(450358),
					WindowStyle = ProcessWindowStyle.Hidden
				});
			});
		}

		private IntPtr deviceInfoSet;

		private SetupApi.SP_DEVINFO_DATA deviceInfoData;

		public bool HasAirDevice;

		/// <summary>Ends the adb processes of this machine, so the phone's USB link is let go.</summary>
		public void KillAdb()
		{
			foreach (Process p in Process.GetProcessesByName("adb"))
			{
				try { p.Kill(); }
				catch (Exception) { }
				finally { p.Dispose(); }
			}
		}

		private IDevice mobileDevice;

		private string deviceId;

		private string deviceName;

		private DeviceType deviceType;

		private DeviceStatus deviceStatus;

		private bool isConnectedUsb;

		private string deviceText;

		private string friendlyName;

		private string hardwareId;

		private string physicalDeviceObjectName;

		private uint capabilities;

		private uint deviceInstallState;

		private uint configflags;

		private string service;

		private string classGuid;

		private string deviceClass;

		private string deviceDesc;

		private string driver;

		private string deviceTypeText;

		private string locationInformation;

		private string manufacturers;

		private string compatibleIDs;

		private ConnectMode connectMode;

		private string parentIdPrefix;

		private bool hasStartedAirMirror;

		private static readonly UsbDevice instance = new UsbDevice();

		private List<string> idList;

		public string DisplayName { get; internal set; }

		public string DeviceID { get { return deviceId; } set { deviceId = value; } }

		public string DeviceName { get { return deviceName; } set { deviceName = value; } }

		public DeviceType DeviceType { get { return deviceType; } set { deviceType = value; } }

		public string HardwareId { get { return hardwareId; } set { hardwareId = value; } }

		/// <summary>The device instance id, which tells apart two devices of the same hardware id.</summary>
		public string UniqueId { get { return deviceId; } }

		public bool IsConnected { get { return isConnectedUsb; } set { isConnectedUsb = value; } }

		/// <summary>The phone's serial number: the last part of the device instance id (USB\VID_xxxx&amp;PID_xxxx\serial).</summary>
		public string Serial
		{
			get
			{
				if (string.IsNullOrEmpty(deviceId)) return deviceId;
				int i = deviceId.LastIndexOf('\\');
				return i < 0 ? deviceId : deviceId.Substring(i + 1);
			}
		}

		private AndroidDevice androidDevice;

		/// <summary>The phone behind this USB device, reached through adb by its serial number.</summary>
		public AndroidDevice AndroidDevice
		{
			get
			{
				if (androidDevice == null)
					androidDevice = new AndroidDevice(this) { SerialNumber = Serial };
				return androidDevice;
			}
		}

		/// <summary>Set while the driver of this device is only advised (not asked for), so no driver view is shown.</summary>
		public bool IsDdmAdvise { get; set; }

		public static UsbDevice Instance
		{
			get
			{
				return UsbDevice.instance;
			}
		}
	}
}
