/*
 * Turns screen-mirroring sessions from a native receiver library into .NET events and a shared
 * device list. The static constructor places six delegates (OnConnect, OnDisconnect, OnInfo,
 * OnData, OnFrame, OnState) in a struct and copies it into unmanaged memory. StartService later
 * passes that block, with a JSON settings string and free ports found by probing loopback, to
 * DllHelper.Start. After that, native calls add devices to and remove them from the devices
 * dictionary under deviceLock and raise ConnectChanged, while OnFrame copies each pixel buffer
 * into a Bitmap and raises RenderVideo. The static constructor must have allocated callbacksPtr
 * before StartService can succeed; StopService either ends one device's cast or the whole service.
 */
using quameVik.CoreFoundation.UsbDriverManager;
using javax.jmdns;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class MyAirPlay
	{
		private delegate void ConnectCallback(string handle, string deviceId, string name);

		private delegate void DisconnectCallback(string handle, string deviceId);

		private delegate void InfoCallback(string handle, string deviceId, int value, string info);

		private delegate void DataCallback(string handle, string deviceId, IntPtr data);

		/// <summary>
		/// The data pointer refers to width * height pixels; OnFrame, which handles this callback,
		/// reads four bytes per pixel.
		/// </summary>
		private delegate void FrameCallback(string handle, string deviceId, IntPtr data, int width, int height);

		private delegate void StateCallback(string handle, string deviceId, int state);

		/// <summary>
		/// Sequential layout fixes the field order, so each delegate becomes a function pointer at
		/// a set offset in the unmanaged block; reordering the fields would hand the native side a
		/// different handler at each position.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
		private struct AirPlayCallbacks
		{
			public ConnectCallback Connect;

			public DisconnectCallback Disconnect;

			public InfoCallback Info;

			public DataCallback Data;

			public FrameCallback Frame;

			public StateCallback State;
		}

		public static event System.EventHandler UsbDeviceChanged;

		public static event System.EventHandler<UsbDeviceArgs> UsbDeviceReading;

		private static QT_VideoCallback_Delegate videoCallback;

		private static QT_AudioCallback_Delegate audioCallback;

		private static USBDeviceConnectionStatusCallback usbConnectionStatusCallback;

		private static System.Threading.Thread startThread;

		private static System.Threading.Thread driverThread;

		private static System.Threading.Thread loadThread;

		private static System.Threading.Thread connectThread;

		private static object usbLock = new object();

		/// <summary>
		/// Set by StartService to the handle of the running receiver; it is not cleared on stop.
		/// </summary>
		private static string currentHandle = string.Empty;

		/// <summary>
		/// Built from decoded resource strings while static fields are initialized, which happens
		/// before the static constructor body runs.
		/// </summary>
		private static string adbFormat = string.Format((string)GetString(472354), GetString(469930));

		private static string adbOutput = string.Empty;

		private static string adbArguments = (string)ConcatStrings(GetString(472384), GetString(469930));

		private static int androidPort = 5900;

		private static bool androidRunning = false;

		private static System.Collections.Generic.List<JmDNS> jmdnsList = new System.Collections.Generic.List<JmDNS>();

		private static System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<ServiceInfo>> serviceInfos = new System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<ServiceInfo>>();

		/// <summary>
		/// Assigned in the static constructor instead of at its declaration; every shown read or
		/// write of devices takes this lock.
		/// </summary>
		private static object deviceLock;

		/// <summary>
		/// Keyed by the device id the native receiver reports, so one id maps to one entry at a
		/// time.
		/// </summary>
		private static System.Collections.Generic.Dictionary<string, AirPlayDevice> devices;

		/// <summary>
		/// Kept in a static field so the six delegates stay reachable for as long as native code
		/// may call through the pointers made from them; a collected delegate would leave the
		/// receiver calling a dead entry point.
		/// </summary>
		private static MyAirPlay.AirPlayCallbacks callbacks;

		/// <summary>
		/// Stays IntPtr.Zero if the static constructor fails before allocation; StartNativeService
		/// then refuses to start.
		/// </summary>
		private static IntPtr callbacksPtr = IntPtr.Zero;

		/// <summary>
		/// Set from the native start result and cleared only when StopService is called without a
		/// device id.
		/// </summary>
		private static bool serviceStarted = false;

		/// <summary>
		/// Holds the default name built in the static constructor until StartService replaces it
		/// with the name it is given.
		/// </summary>
		private static string serviceName = string.Empty;

		/// <summary>
		/// This and the next two ports are the starting points for the free-port search, and after
		/// a start they hold the ports actually chosen; the Port* properties return them.
		/// </summary>
		private static int raopPort = 5000;

		private static int airPlayPort = 7000;

		private static int mirrorPort = 7100;

		/// <summary>
		/// Runs once, before the class is first used; the catch keeps a failure here from becoming
		/// a TypeInitializationException that would make every later use of the class throw.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static MyAirPlay()
		{
			try
			{
				deviceLock = new object();
				devices = new System.Collections.Generic.Dictionary<string, AirPlayDevice>();
				// GetServiceSuffix returns null, and string.Format inserts empty text for a null
				// argument, so only the upper-cased machine name fills the format's slots.
				serviceName = (string)FormatString(GetString(472436), ToUpperString(GetMachineName()), GetServiceSuffix());
				callbacks.Connect = new ConnectCallback(OnConnect);
				callbacks.Disconnect = new DisconnectCallback(OnDisconnect);
				callbacks.Info = new InfoCallback(OnInfo);
				callbacks.Data = new DataCallback(OnData);
				callbacks.Frame = new FrameCallback(OnFrame);
				callbacks.State = new StateCallback(OnState);
				// Each delegate field is marshaled as one function pointer, so the size is six
				// pointers: 48 bytes in a 64-bit process and 24 in a 32-bit one.
				callbacksPtr = AllocateMemory(Marshal.SizeOf<MyAirPlay.AirPlayCallbacks>(callbacks));
				// The false argument means nothing is released at the target first; the block was
				// just allocated and holds no earlier structure.
				Marshal.StructureToPtr<MyAirPlay.AirPlayCallbacks>(callbacks, callbacksPtr, false);
				InitWiFi();
			}
			catch (Exception ex)
			{
				// Logged instead of thrown, so the class still loads; callbacksPtr may then be
				// zero and StartService will report failure.
				quameVik.CoreFoundation.Common.LogException(ex.ToString(), (string)GetString(472458));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void InitUsb()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnUsbConnectionStatus(USBConnectionStatus status, string deviceId, string info, IntPtr userData)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void UsbDeviceChangedWorker(object state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StopUsb()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StartUsb(AirPlayDevice dev)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool StartUsbMirror(string deviceId, bool retry = false)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void UsbConnectionStatusWorker(object state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool ConnectUsbDevice(AirPlayDevice device, bool force = false, bool silent = false)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void LoadUsbDevice()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void LoadUsbDevices()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static AirPlayDevice FindUsbDevice(string deviceId = "")
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsUsbDeviceReady(AirPlayDevice device)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool OpenUsbService(bool forceRestartUsbService = false)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void InstallUsbDriver(AirPlayDevice dev, System.EventHandler<InstallDriverArg> callback)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void InstallDriverWorker(object state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetUsbScreenFpsAndResolution(AirPlayDevice device, int fps, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetDeviceScreenScale(AirPlayDevice dev, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnUsbVideo(IntPtr handle, string deviceId, IntPtr data, int length, int width, int height)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnUsbAudio(IntPtr handle, string deviceId, IntPtr data, int length)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CheckThreadIsAlive(System.Threading.Thread thd)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CheckThreadIsStop(System.Threading.Thread thd)
		{
			return true;
		}

		public static event System.EventHandler<AdbEventArgs> AdbError;

		private static System.Threading.Thread androidLoadThread;

		private static System.Threading.Thread androidConnectThread;

		public static string AdbPath
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return null;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void InitUsbAndroid()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void LoadAndroidDevice(bool blnKill = false)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void ResetAndroid()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool CheckAdb()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size GetDeviceScreenSizeForAndroid(string deviceID)
		{
			return System.Drawing.Size.Empty;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string GetDevicePropertyForAndroid(string deviceID, string propertyKey = "")
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetDeviceKeyboardVisibleForAndroid(string deviceID)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetDeviceScreenOnOrOff(string deviceID)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SendCenterNotify(string deviceID)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetDeviceScreenFpsAndResolution(int fps, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetDeviceScreenFpsAndResolution(AirPlayDevice dev, int fps, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StopAndroid(AirPlayDevice dev)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StartAndroid(AirPlayDevice dev)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void AndroidMirrorWorker(object state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetAndroidScreenFpsAndResolution(AirPlayDevice device, int fps, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnAndroidVideo(IntPtr handle, string deviceId, IntPtr data, int length, int width, int height, long timestamp)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void DisconnectAndroidDevice(AirPlayDevice device)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnAndroidDisconnect(IntPtr handle, string deviceId)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string GetOSVerionForAndroid(int sdkVer)
		{
			return null;
		}

		private static Android_VideoCallback_Delegate androidVideoCallback;

		private static Android_VideoCallback_Disconnect_Delegate androidDisconnectCallback;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void InitWiFi()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StartBonjourService(string hanlde, string strProductName = "")
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void StartBonjourWorker(object state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StopBonjourService(string handle, System.EventHandler callback = null)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StopBonjourAllService()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void StopBonjourWorker(object state)
		{
		}

		/// <summary>
		/// Raised by OnFrame after the device's Image has been replaced with the newest frame; the
		/// sender is always null.
		/// </summary>
		public static event System.EventHandler<AirPlayDevice> RenderVideo;

		public static event System.EventHandler<AirPlayDevice> RenderAudio;

		/// <summary>
		/// Raised by OnConnect with a Connected device and by OnDisconnect with a Disconnected one;
		/// the sender is null.
		/// </summary>
		public static event System.EventHandler<AirPlayDevice> ConnectChanged;

		public static event System.EventHandler<AirPlayDevice> OverRenderVideo;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Dispose(bool blnIsAndroid)
		{
		}

		public static int PortRaop
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return raopPort;
			}
		}

		public static int PortAirPlay
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return airPlayPort;
			}
		}

		public static int PortMirror
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mirrorPort;
			}
		}

		public static string Name
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return serviceName;
			}
		}

		public static System.Collections.Generic.List<AirPlayDevice> ListDevice
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// Returns a copy taken under the lock, so callers can enumerate it while native
				// callbacks add or remove devices. The device objects in it are the same objects
				// the dictionary holds.
				lock (deviceLock)
					return new System.Collections.Generic.List<AirPlayDevice>(devices.Values);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool PortInUse(int port)
		{
			// In use when the port cannot be taken on this machine.
			try
			{
				// Binding the port on loopback and releasing it at once tests whether another
				// socket holds the port; the listener is stopped before returning, so the port
				// stays free for the native receiver.
				TcpListener listener = new TcpListener(System.Net.IPAddress.Loopback, port);
				listener.Start();
				listener.Stop();
				return false;
			}
			catch (SocketException)
			{
				// Only a SocketException counts as "in use"; any other exception goes to the
				// caller.
				return true;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static int GetAvailablePort(int intStartPort)
		{
			// Counts upward from the requested port, for example: if 7000 and 7001 are taken, 7002
			// is returned. Each probe opens and closes a listener.
			int port = intStartPort;
			while (PortInUse(port))
				port++;
			return port;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsServiceRunning()
		{
			return serviceStarted;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool StartService(string handle)
		{
			// The shorter overloads reuse the current name and port fields. If 7000 was busy and
			// 7001 was chosen at the last start, a restart through this overload begins the search
			// at 7001.
			return StartService(handle, serviceName);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool StartService(string handle, string airPlayServiceName)
		{
			return StartService(handle, airPlayServiceName, string.Empty, raopPort, airPlayPort, mirrorPort);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool StartService(string handle, string airPlayServiceName, string logFileOfAirPlay, int intRaopPort, int intAirPlayPort, int MirrorPort)
		{
			// Each port is the first free one from the one asked for; the native receiver listens on them.
			if (IsServiceRunning())
				return true;
			// Reached only when no service runs; a call while running returns true and keeps the
			// old name, ports and handle. The fields are overwritten before the native start, so
			// after a failed start they keep the new values.
			serviceName = airPlayServiceName;
			raopPort = GetAvailablePort(intRaopPort);
			airPlayPort = GetAvailablePort(intAirPlayPort);
			mirrorPort = GetAvailablePort(MirrorPort);
			currentHandle = handle;
			// A false result leaves serviceStarted false, so the next StartService call tries the
			// native start again.
			serviceStarted = StartNativeService(handle, serviceName, logFileOfAirPlay, raopPort, airPlayPort, mirrorPort);
			return serviceStarted;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void StopService(string handle, string deviceId, System.EventHandler callback = null)
		{
			// With a device, only its cast ends; without one, the whole service stops.
			if (!IsServiceRunning())
				return;
			// A null device id reaches the native stop as an empty string. When no service runs,
			// the method has already returned, so the callback is not invoked in that case.
			DllHelper.Stop(handle, deviceId ?? string.Empty);
			// A per-device stop leaves the flag set, so the receiver still counts as running and
			// later StartService calls return true without restarting it.
			if (string.IsNullOrEmpty(deviceId))
				serviceStarted = false;
			// Invoked synchronously after the native stop returns, with a null sender.
			callback?.Invoke(null, EventArgs.Empty);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static AirPlayDevice FindDevice(string deviceId)
		{
			AirPlayDevice device;
			// An unknown id yields null. A null id makes TryGetValue throw ArgumentNullException,
			// which the callers' catch blocks log.
			lock (deviceLock)
				return devices.TryGetValue(deviceId, out device) ? device : null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnConnect(string handle, string deviceId, string name)
		{
			// Called on the receiver's thread: an exception must not go back into native code.
			try
			{
				// A new object is created on every connect; if the id is already present, the
				// older entry and anything attached to it are replaced.
				AirPlayDevice device = new AirPlayDevice { DeviceID = deviceId, Name = name, State = AirPlayState.Connected };
				lock (deviceLock)
					devices[deviceId] = device;
				// The event is raised outside the lock, so handlers may read ListDevice without
				// blocking on deviceLock; exceptions from handlers are caught and logged below.
				ConnectChanged?.Invoke(null, device);
			}
			catch (Exception ex)
			{
				quameVik.CoreFoundation.Common.LogException(ex, nameof(OnConnect));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnDisconnect(string handle, string deviceId)
		{
			try
			{
				// A disconnect for an id that is not in the list raises no event.
				AirPlayDevice device = FindDevice(deviceId);
				if (device == null)
					return;
				lock (deviceLock)
					devices.Remove(deviceId);
				// The state changes after removal, so handlers get an object that no longer
				// appears in ListDevice.
				device.State = AirPlayState.Disconnected;
				ConnectChanged?.Invoke(null, device);
			}
			catch (Exception ex)
			{
				quameVik.CoreFoundation.Common.LogException(ex, nameof(OnDisconnect));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnInfo(string handle, string deviceId, int value, string info)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnData(string handle, string deviceId, IntPtr data)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnFrame(string handle, string deviceId, IntPtr data, int width, int height)
		{
			// data holds width * height BGRA pixels, valid only during this call.
			try
			{
				AirPlayDevice device = FindDevice(deviceId);
				if (device == null || data == IntPtr.Zero)
					return;
				// Four bytes per pixel: a 1280 × 720 frame needs 1,280 × 720 × 4 = 3,686,400
				// bytes. The copy is made because the native buffer is valid only during this
				// call.
				byte[] pixels = new byte[width * height * 4];
				Marshal.Copy(data, pixels, 0, pixels.Length);
				// In memory, Format32bppArgb stores each pixel as B, G, R, A, which matches the
				// buffer's BGRA order, so the bytes are copied unchanged.
				device.Image = CreateImage(pixels, width, height, PixelFormat.Format32bppArgb);
				// Handlers run on the receiver's calling thread, not on a UI thread.
				RenderVideo?.Invoke(null, device);
			}
			catch (Exception ex)
			{
				quameVik.CoreFoundation.Common.LogException(ex, nameof(OnFrame));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnState(string handle, string deviceId, int state)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static System.Drawing.Image CreateImage(byte[] data, int width, int height, System.Drawing.Imaging.PixelFormat format)
		{
			// A zero width or height makes the Bitmap constructor throw ArgumentException; OnFrame
			// catches and logs it.
			Bitmap image = new Bitmap(width, height, format);
			BitmapData bits = image.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, format);
			// Bytes per source row are taken from the buffer length. For a 1280 × 720 frame of
			// 3,686,400 bytes, that is 5,120 bytes per row.
			int row = data.Length / height;
			for (int y = 0; y < height; y++)
				Marshal.Copy(data, y * row, bits.Scan0 + y * bits.Stride, row);
			// The pixels written through Scan0 become part of the Bitmap only once the bits are
			// unlocked.
			image.UnlockBits(bits);
			return image;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool GetBoolean()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsInitialized()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void DoEvents()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetValue(object target, object value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetEnabled(object target, bool value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsAlive(object target)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void AddHandler(object target, object handler)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetBackground(object target, bool value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetString(int id)
		{
			// Text used for formats and log tags is fetched by numeric id from the resource
			// decoder.
			return ResourceKeys.StringDecoder.Decode(id);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool CheckState(int value)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object FormatString(object format, object arg0, object arg1)
		{
			// The format must be a string, or the cast throws InvalidCastException; null arguments
			// are written as empty text.
			return string.Format((string)format, arg0, arg1);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void WriteLine(object value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool ParseBoolean(object value)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ToStringValue(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool FileExists(object path)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ReadSetting(object settings, object key, object section, object defaultValue)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void WriteLog(object file, object message, bool blnAlwaysOutputLog)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ConcatStrings(object first, object second)
		{
			// string.Concat treats a null argument as empty, so a missing part only shortens the
			// result.
			return string.Concat(first, second);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void Sleep(int milliseconds)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object SplitString(object value, object separator)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object CombinePath(object first, object second)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int GetInt32(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object TrimString(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int GetLength(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object PadLeft(object value, int totalWidth, char paddingChar)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void WriteDebug(object message)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetState(object device, AirPlayState value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int ParseInt32(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetEmptyString()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool StringEquals(object first, object second)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ToStringObject(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ToLowerString(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetNewLine()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetDefaultString()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object CombineStrings(object first, object second)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetDirectoryName(object path)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetFileName(object path)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool DirectoryExists(object path)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetVisible(object target, bool value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetTopMost(object target, bool value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetScreen(object target)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool WaitForExit(object process, int milliseconds)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsWindows()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static System.Drawing.Rectangle GetBounds(object target)
		{
			return default(System.Drawing.Rectangle);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetPorts(object target, int first, int second)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static IntPtr GetPointer(object target)
		{
			return default(IntPtr);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void RemoveHandler(object target, object handler)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void FreeMemory(object target)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void StartThread(object thread)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetCurrentThread()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetNow()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetInterval(double timer)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool ContainsKey(object dictionary, object key)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetItem(object dictionary, object key)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetVersionName(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetVersionText(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void AddItem(object collection, object item)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void RemoveItem(object collection, object item)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static AirPlayState GetState(object device)
		{
			return default(AirPlayState);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int GetCount(object collection)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object SplitWithOptions(object value, object separator, StringSplitOptions options)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int GetPort(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsNullOrEmpty(object value)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetFpsAndResolution(object device, int fps, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetResolution(object device, int resolution)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool IsAndroid(object device)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void StopDevice(object device)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetSize(object target, int width, int height)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object FormatMessage(object format, object arg)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetMessage(object exception)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetStackTrace(object exception)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ConcatThree(object first, object second, object third)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object StartServer(object settings, object name, int port, int handle, int flags, object message)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static DateTime GetCurrentTime()
		{
			return default(DateTime);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SetItem(object dictionary, object key, object value)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetMachineName()
		{
			return Environment.MachineName;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object ToUpperString(object value)
		{
			// ToUpper follows the current culture's casing rules; a non-string value fails the
			// cast.
			return ((string)value).ToUpper();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetServiceSuffix()
		{
			// Its null result fills the second slot of the service-name format in the static
			// constructor.
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static IntPtr AllocateMemory(int size)
		{
			// AllocHGlobal throws OutOfMemoryException instead of returning zero, and the memory
			// is not zeroed; StructureToPtr fills all of it.
			return Marshal.AllocHGlobal(size);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void CloseJmDNS(object jmdns)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetLocalAddress()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetUnknownVersion(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int GetInterfaceIndex(object value)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetHostName()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void WriteLogLine(object message, bool blnAlwaysOutputLog)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetAddress(object value)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool TryRemove(object dictionary, object key)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool StartNativeService(object handle, object serviceName, object logFile, int intRaopPort, int intAirPlayPort, int MirrorPort)
		{
			// A zero pointer means the static constructor failed before the callback table
			// existed, so no native start is attempted and StartService reports false.
			if (callbacksPtr == IntPtr.Zero)
				return false;
			// The parameter serviceName hides the static field of the same name, so the JSON
			// carries the name passed in. A default start produces an object such as
			// {"name":"HOST","log":"","raop_port":5000,"airplay_port":7000,"mirror_port":7100}.
			string paraJsons = new System.Web.Script.Serialization.JavaScriptSerializer().Serialize(new System.Collections.Generic.Dictionary<string, object>
			{
				{ "name", serviceName }, { "log", logFile }, { "raop_port", intRaopPort }, { "airplay_port", intAirPlayPort }, { "mirror_port", MirrorPort }
			});
			// The handle must be a string, or the cast throws; the native result goes straight
			// back to StartService.
			return DllHelper.Start((string)handle, callbacksPtr, paraJsons);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetLogFile()
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int FindAvailablePort(int intStartPort)
		{
			return 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void RegisterService(object jmdns, object type, object info)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SaveSetting(object settings, object key, int item)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void StopNativeService(object handle)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object CreateServiceInfo(object type, object name)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void SendData(object target, int command, IntPtr data, int length)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static object GetServiceType(object value)
		{
			return null;
		}
	}
}
