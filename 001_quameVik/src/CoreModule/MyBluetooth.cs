/*
 * Holds process-wide Bluetooth state in static fields and sets it up once, in the static
 * constructor, before any member of the class is first used. That constructor clears the support
 * and service flags, creates a lock object and two device dictionaries keyed by string, builds a
 * support path, and starts a background worker thread. Device lookups run through overloads: the
 * AirPlayDevice form passes its name and ID, the two-string form adds an empty MAC address, and
 * all end in the three-argument form. StartService without arguments forwards to the ref overload
 * and returns its result.
 */
using System;
using System.Collections.Generic;
using System.Threading;

namespace quameVik.CoreModule
{
    public class MyBluetooth
    {
        private static bool blnSupport;
        private static bool blnServiceStarted;
        private static DIH_PrintCallback_Delegate printCallback;
        private static DIH_ConnectChangedCallback_Delegate connectChangedCallback;
        private static Thread threadBluetoothUpdateState;
        private static object objLockObj;
        private static Dictionary<string, BluetoothDevice> dictBluetoothDevice;
        private static Dictionary<string, BluetoothDevice> dictBluetoothDeviceForAndroid;
        private static string strPathBluetoothSupport;

        public static event EventHandler<BluetoothDevice> ConnectChanged;

        private static bool EnableBluetooth { get; set; }

        public static string PathBluetoothSupport
        {
            get
            {
                return null;
            }
        }

        public static Dictionary<string, BluetoothDevice> DictDevice
        {
            get
            {
                return null;
            }
        }

        static MyBluetooth()
        {
            blnSupport = false;
            blnServiceStarted = false;
            objLockObj = new object();
            dictBluetoothDevice = new Dictionary<string, BluetoothDevice>();
            dictBluetoothDeviceForAndroid = new Dictionary<string, BluetoothDevice>();
            // The path is MyStrings.PathBluetoothSupport followed directly by two fixed identifier
            // strings, with no separator added between the parts.
            MyBluetooth.strPathBluetoothSupport = MyStrings.PathBluetoothSupport + "0c937d04-1271-4992-8883-c297500deadb" + "0c280e81-a4e6-45ad-8223-3bbe136c28b3";
            Thread thread = new Thread(new ThreadStart(MyBluetooth.BluetoothWorker));
            // The apartment state must be set before Start; calling SetApartmentState on a thread
            // that is already running throws.
            thread.SetApartmentState(ApartmentState.MTA);
            // As a background thread, the worker does not keep the process alive once all
            // foreground threads have ended.
            thread.IsBackground = true;
            thread.Start();
        }

        /// <summary>
        /// This attribute only affects a program's entry point; the worker's MTA apartment comes
        /// from SetApartmentState in the static constructor.
        /// </summary>
        [MTAThread]
        private static void BluetoothWorker()
        {
        }

        private static BluetoothDevice FindDevice(string deviceID)
        {
            return null;
        }

        public static BluetoothDevice AddDeviceForAndroid(AirPlayDevice airplayDevice, bool raiseEvent = true)
        {
            return null;
        }

        public static void RemoveDeviceForAndroid(string deviceID)
        {
        }

        private static void OnPrint(string message, int level, IntPtr context)
        {
        }

        private static void OnConnectChanged(uint state, string deviceID, int port, IntPtr context)
        {
        }

        private static void OnDeviceConnectChanged(object sender, BluetoothDevice device)
        {
        }

        public static bool StartService()
        {
            // The error message from the ref overload is discarded here, so callers of this
            // overload only see the boolean result.
            string errMsg = "";
            return MyBluetooth.StartService(ref errMsg);
        }

        public static bool StartService(ref string errMsg)
        {
            return true;
        }

        public static void StopService()
        {
        }

        public static BluetoothDevice GetBluetoothDevice(AirPlayDevice dev)
        {
            // dev must not be null, because its Name is read before anything else runs.
            return MyBluetooth.GetBluetoothDevice(dev.Name, dev.DeviceID);
        }

        public static BluetoothDevice GetBluetoothDevice(string strDeviceName, string strDeviceID)
        {
            // An empty string is passed as the Bluetooth MAC address, so this lookup relies on the
            // name and device ID alone.
            return MyBluetooth.GetBluetoothDevice(strDeviceName, "", strDeviceID);
        }

        public static BluetoothDevice GetBluetoothDevice(string deviceName, string bluetoothMacAddress,
            string strDeviceID)
        {
            return null;
        }

        private static string FormatDeviceID(string deviceID)
        {
            return null;
        }

        private static void OutputDeviceInfo(string deviceName, string deviceID)
        {
        }

        public static void CheckBluetoothSupport()
        {
        }

        private static void CheckSystemSupport()
        {
        }

        public static bool IsSupportBLE()
        {
            return true;
        }

        public static bool CheckThreadIsAlive(System.Threading.Thread thd)
        {
            return true;
        }

        public static bool CheckThreadIsStop(System.Threading.Thread thd)
        {
            return true;
        }
    }
}
