/*
 * Registers two native callbacks through DllHelper, one for print messages and one for connection
 * status, once in the static constructor. It also exposes a shared dictionary of Bluetooth devices
 * and a ConnectChanged event. The callback delegates are held in static fields, so they stay
 * referenced for as long as native code may invoke them. A failed registration is logged rather
 * than thrown, which leaves mCallbackRegistered false. Both StartService overloads return true as
 * written.
 */
using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;
using quameVik.Device;
using quameVik.Android;


namespace quameVik.CoreModule
{
	public class MyAudio
	{
		/// <summary>
		/// Set to true only after both native registrations in the static constructor have
		/// succeeded.
		/// </summary>
		private static bool mCallbackRegistered;
		private static bool mServiceStarted;
		private static DIH_PrintCallback_Delegate mPrintCallback;
		private static DIH_ConnectChangedCallback_Delegate mConnectChangedCallback;
		private static Dictionary<string, BluetoothDevice> mDictDevice;

		public static event EventHandler<BluetoothDevice> ConnectChanged;

		public static Dictionary<string, BluetoothDevice> DictDevice
		{
			get { return mDictDevice; }
		}

		static MyAudio()
		{
			mCallbackRegistered = false;
			mServiceStarted = false;
			mDictDevice = new Dictionary<string, BluetoothDevice>();
			try
			{
				mPrintCallback = new DIH_PrintCallback_Delegate(OnPrint);
				mConnectChangedCallback = new DIH_ConnectChangedCallback_Delegate(OnNativeConnectChanged);
				// IntPtr.Zero is passed as the user-data argument in both registrations.
				DllHelper.PB_PrintCallback(mPrintCallback, IntPtr.Zero);
				DllHelper.PB_StatusChangedCallback(mConnectChangedCallback, IntPtr.Zero);
				mCallbackRegistered = true;
			}
			catch (Exception ex)
			{
				// Catching here keeps the type initializer from failing; otherwise every later use
				// of MyAudio would throw TypeInitializationException.
				Common.LogException(ex.ToString(), "MyAudio");
			}
		}

		private static void OnPrint(string message, int level, IntPtr userData)
		{
		}

		private static void OnNativeConnectChanged(uint status, string address, int code, IntPtr userData)
		{
		}

		private static void OnDeviceConnectChanged(object sender, BluetoothDevice device)
		{
		}

		public static bool StartService()
		{
			bool result = true; 
			return result;
		}

		public static bool StartService(ref string errMsg)
		{
			bool result = true; 
			return result;
		}

		public static void StopService()
		{
		}
	}
}
