/*
 * Declares the native entry points the program calls in five unmanaged libraries: QTConfig.dll,
 * libimdusb.dll, android_connect.dll, DIHConfig.dll and libAirPlay.dll. It also defines the event
 * data for USB device changes. Each import is a static P/Invoke with the cdecl convention, so the
 * caller cleans the stack after every call. The callback registrations give native code pointers
 * to managed delegates that it may call at any later time. Callers therefore keep those delegates
 * referenced for as long as they stay registered.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using quameVik.Android;

namespace quameVik.CoreModule
{
	public class DllHelper
	{
		/// <summary>
		/// The native side writes a pointer to its JSON output into hJsonData through the ref.
		/// hJsonSize is passed by value, so any size it reports must be written through memory that
		/// the caller points it at.
		/// </summary>
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_ListIOSDevices(ref IntPtr hJsonData, IntPtr hJsonSize);
		/// <summary>
		/// No CharSet is set here or on the other QTConfig, libimdusb, android_connect and
		/// libAirPlay imports, so their string arguments are marshaled as ANSI null-terminated
		/// bytes. The DIHConfig imports marked CharSet.Unicode pass UTF-16 instead.
		/// </summary>
		[DllImport("QTConfig.dll", EntryPoint = "QT_CheckUSBDriver", CallingConvention = CallingConvention.Cdecl)]
		private static extern bool QT_CheckUSBDriverNative(string uuid);
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_SetScaleRatio(float scale);
		/// <summary>
		/// A bool return is marshaled by default as a 4-byte Win32 BOOL, where any nonzero value
		/// becomes true. The same applies to every bool-returning import below.
		/// </summary>
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern bool QT_EnableConfig(string uuid);
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int QT_StartReading(string uuid);
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_StopReading();
		/// <summary>
		/// The marshaler turns hFuncVideo into a native function pointer that stays valid only
		/// while the delegate object is reachable. If the garbage collector reclaims it while it is
		/// still registered, the next native callback runs through a dangling pointer.
		/// </summary>
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_VideoCallback(QT_VideoCallback_Delegate hFuncVideo, IntPtr hUserData);
		/// <summary>
		/// This takes the same delegate type as QT_VideoCallback, so one handler signature serves
		/// both registrations, and the type alone does not tell the two frame formats apart.
		/// </summary>
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_VideoYUVCallback(QT_VideoCallback_Delegate hFuncVideoYUV, IntPtr hUserData);
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_AudioCallback(QT_AudioCallback_Delegate hFuncAudio, IntPtr hUserData);
		[DllImport("QTConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void QT_SetAVPreset(uint preset);
		/// <summary>
		/// This follows the same output convention as QT_ListIOSDevices: the JSON pointer comes
		/// back through the ref, and the size goes through the by-value IntPtr.
		/// </summary>
		[DllImport("libimdusb.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void connectedDevices(ref IntPtr hJsonData, IntPtr hJsonSize);
		/// <summary>
		/// hCallback follows the same lifetime rule as the video delegates, because native code can
		/// report connection changes at any time after this call.
		/// </summary>
		[DllImport("libimdusb.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void do_initialize(USBDeviceConnectionStatusCallback hCallback, IntPtr hUserData);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void set_env(string path);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int start_android(string argv);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void stop_android(string serial);
		/// <summary>
		/// The result is a raw pointer that the marshaler neither copies nor frees. The caller must
		/// read it, for example with Marshal.PtrToStringAnsi, and nothing in this declaration
		/// releases that memory.
		/// </summary>
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr device_info(string serial);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void mouse_action(int action, int x, int y, int pointer_id);
		/// <summary>
		/// The AndroidKeyCode enum crosses the boundary as its underlying integer value.
		/// </summary>
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern void keycode_action(AndroidKeyCode keycode, int actions, string name);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void mouse_wheel(int upordown);
		/// <summary>
		/// The text arrives as a raw pointer plus a length, so the caller must place it in
		/// unmanaged memory that stays valid for the whole call.
		/// </summary>
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern void text_input(IntPtr text, int length);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void to_expand_notification_panel();
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void Android_SetScaleRatio(float sacle);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void Android_VideoCallback(Android_VideoCallback_Delegate hFuncVideo, IntPtr hUserData);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void Android_VideoDisconnect(Android_VideoCallback_Disconnect_Delegate hFuncVideo, IntPtr hUserData);
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void set_power_mode();
		[DllImport("android_connect.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void set_display(int fps, int max_height);
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_Initialize();
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern bool DIH_PublishService();
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern bool DIH_UnpublishService();
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern bool DIH_IsOpenBluetooth();
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern bool DIH_CheckPeripheralRoleSupport();
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_SendControlEvent(string clientId, ushort ctrl);
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_SendKeyEvent(string clientId, uint keyEvent, byte hidUsageScanCode);
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_SendTouchEvent(string clientId, uint touch, float x, float y);
		/// <summary>
		/// This variant and DIH_SendMouseEvent2 differ only in coordinate type. Here x and y are
		/// floats, while the other uses shorts, limited to -32768..32767. In both, the sbyte wheel
		/// limits one call to a step of -128..127.
		/// </summary>
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		private static extern void DIH_SendMouseEvent(string clientId, uint button, float x, float y, sbyte wheel);
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		private static extern void DIH_SendMouseEvent2(string clientId, uint button, short x, short y, sbyte wheel);
		/// <summary>
		/// hFuncPrint and the connection-change delegate registered below need the same lifetime
		/// handling as the video callbacks.
		/// </summary>
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_PrintCallback(DIH_PrintCallback_Delegate hFuncPrint, IntPtr hObject);
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void DIH_StatusChangedCallback(DIH_ConnectChangedCallback_Delegate hFuncConnectChanged, IntPtr hObject);
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_StartWatching();
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_StopWatching();
		/// <summary>
		/// CharSet.Unicode makes deviceId a UTF-16 string, so the native side must read wide
		/// characters here, unlike in the ANSI imports.
		/// </summary>
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_Connected(string deviceId);
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_Disconnected(string deviceId);
		[DllImport("DIHConfig.dll", CharSet = CharSet.Unicode, CallingConvention = CallingConvention.Cdecl)]
		public static extern bool PB_IsConnected(string deviceId);
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_PrintCallback(DIH_PrintCallback_Delegate hFuncPrint, IntPtr hObject);
		[DllImport("DIHConfig.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void PB_StatusChangedCallback(DIH_ConnectChangedCallback_Delegate hFuncConnectChanged, IntPtr hObject);
		/// <summary>
		/// callback is a raw function pointer, for example from
		/// Marshal.GetFunctionPointerForDelegate, which does not keep the delegate alive by itself.
		/// SetLastError makes the marshaler save the thread's last error after the call, so
		/// Marshal.GetLastWin32Error can read it until another SetLastError import replaces it.
		/// </summary>
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern bool Start(string handle, IntPtr callback, string paraJsons);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void Stop(string handle, string deviceID);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void ReleaseHandle(string handle, string deviceID, bool forced);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void SetScale(string handle, string deviceID, float fRatio);
		/// <summary>
		/// For a string return, the marshaler copies the native ANSI buffer into a managed string
		/// and then frees that buffer with CoTaskMemFree, so the native side must allocate it with
		/// that allocator.
		/// </summary>
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern string GetAirplayArgs(string handle, string deviceID);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void PlayAudio(string handle, string deviceID);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void PauseAudio(string handle, string deviceID);
		[DllImport("libAirPlay.dll", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
		public static extern void StopAudio(string handle, string deviceID);

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool QT_CheckUSBDriver(string uuid)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void keycode_action_string(AndroidKeyCode keycode, int actions, string name)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void text_input_string(string strText)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DIH_SendMouse(string clientId, uint button, short x, short y, sbyte wheel)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public DllHelper()
		{
		}
	}


	/// <summary>
	/// Event data for a USB device change, with three public fields that whoever raises the event
	/// must fill. The default constructor leaves Result false and Msg and Device null, so a handler
	/// sees those values whenever the raiser does not set them.
	/// </summary>
	public class UsbDeviceArgs : System.EventArgs
	{
		public bool Result;
		public string Msg;
		public AirPlayDevice Device;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public UsbDeviceArgs()
		{
		}
	}
}
