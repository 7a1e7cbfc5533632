/*
 * Tracks Android phones attached over USB through one shared manager instance.
 * RefreshAttachedDevices compares the serials adb reports with a map of attached devices, moving
 * vanished ones into a removed map and creating entries for new ones. Each new entry also goes
 * through RegisterDevice, which prunes disconnected entries from the known-device list and
 * replaces any entry with the same UniqueId. The attached-map updates run under a static lock. The
 * getters hand out the internal collections themselves, except GetConnectedDevices, which returns
 * a copy.
 */
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;
using System.Threading;
using quameVik.Android;

namespace UsbDeviceControl
{
    public class UsbDeviceManager
    {
        /// <summary>
        /// Starts out null, because the constructor never assigns it; the first RegisterDevice call
        /// creates the list.
        /// </summary>
        private List<UsbDevice> knownDevices;

        private Dictionary<string, UsbDevice> pendingDevices;

        private static readonly UsbDeviceManager instance;

        private Dictionary<string, UsbDevice> modeDevices;

        private Dictionary<string, UsbDevice> changedDevices;

        private Dictionary<string, UsbDevice> attachedDevices;

        private Dictionary<string, UsbDevice> removedDevices;

        private int retryCount;

        private Thread workerThread;

        private static object syncRoot;

        private Dictionary<string, int> portNumbers;

        private UsbDevice activeDevice;

        private Mutex deviceMutex;

        private static object eventLock;

        static UsbDeviceManager()
        {
            instance = new UsbDeviceManager();
            syncRoot = new object();
            eventLock = new object();
        }

        /// <summary>
        /// Returns the live dictionary rather than a copy, so the manager sees any change a caller
        /// makes.
        /// </summary>
        internal Dictionary<string, int> GetPortNumbers()
        {
            return this.portNumbers;
        }

        /// <summary>
        /// Gets the singleton instance of the USB device manager
        /// </summary>
        /// <returns>The singleton USB device manager</returns>
        public static UsbDeviceManager GetSharedInstance()
        {
            return instance;
        }

        internal Dictionary<string, UsbDevice> GetPendingDevices()
        {
            return this.pendingDevices;
        }

        internal Dictionary<string, UsbDevice> GetRemovedDevices()
        {
            return this.removedDevices;
        }

        public int GetRetryCount()
        {
            return this.retryCount;
        }

        /// <summary>
        /// Asks adb which phones are attached now: each is registered and kept as attached, those
        /// gone are marked disconnected and dropped. The attached phones.
        /// </summary>
        public List<UsbDevice> RefreshAttachedDevices()
        {
            // The adb query runs before the lock is taken, so the lock covers only the dictionary
            // updates.
            List<string> serials = AndroidDevice.AttachedSerials();
            lock (syncRoot)
            {
                // ToList takes a snapshot of the keys, because removing entries from the
                // dictionary while enumerating its key collection would throw.
                foreach (string strSerial in this.attachedDevices.Keys.Where(s => !serials.Contains(s)).ToList())
                {
                    this.attachedDevices[strSerial].IsConnected = false;
                    this.removedDevices[strSerial] = this.attachedDevices[strSerial];
                    this.attachedDevices.Remove(strSerial);
                }
                // If adb reports a serial twice, the second occurrence finds the key already added
                // and is skipped.
                foreach (string strSerial in serials.Where(s => !this.attachedDevices.ContainsKey(s)))
                {
                    UsbDevice device = new UsbDevice() { DeviceID = strSerial, IsConnected = true };
                    this.attachedDevices[strSerial] = device;
                    this.RegisterDevice(device);
                }
            }
            return this.GetConnectedDevices();
        }

        public List<UsbDevice> GetConnectedDevices()
        {
            // A new list, so callers can change it without touching the attached map.
            return new List<UsbDevice>(this.attachedDevices.Values);
        }

        public List<UsbDevice> GetDeviceList()
        {
            return this.knownDevices;
        }

        /// <summary>
        /// Replaces the known-device list, not the attached map that GetConnectedDevices reads.
        /// </summary>
        public void SetConnectedDevices(List<UsbDevice> devices)
        {
            this.knownDevices = devices;
        }

        internal UsbDevice GetActiveDevice()
        {
            return this.activeDevice;
        }

        internal void SetActiveDevice(UsbDevice device)
        {
            this.activeDevice = device;
        }

        private UsbDeviceManager()
        {
            this.attachedDevices = new Dictionary<string, UsbDevice>();
            this.modeDevices = new Dictionary<string, UsbDevice>();
            this.pendingDevices = new Dictionary<string, UsbDevice>();
            this.changedDevices = new Dictionary<string, UsbDevice>();
            this.removedDevices = new Dictionary<string, UsbDevice>();
            this.activeDevice = null;
            this.portNumbers = new Dictionary<string, int>();
            this.deviceMutex = new Mutex();
        }

        public bool IsReady()
        {
            // True only while a debugger is attached to the process.
            return Debugger.IsAttached;
        }

        /// <summary>
        /// The known list is pruned only here, so devices marked disconnected by a refresh stay in
        /// it until the next new device registers.
        /// </summary>
        private void RegisterDevice(UsbDevice device)
        {
            List<UsbDevice> list = this.GetDeviceList();
            this.RemoveDisconnected(list);
            this.ReplaceDevice(ref list, device);
            this.SetConnectedDevices(list);
        }

        private void ReplaceDevice(ref List<UsbDevice> list, UsbDevice device)
        {
            // A null list fails the type test, so a fresh list is created and handed back through
            // ref.
            if (!(list is List<UsbDevice>))
                list = new List<UsbDevice>();
            int num = 0;
            while (num < list.Count)
            {
                // string.Equals treats two null ids as equal, so a device with a null UniqueId
                // displaces every other null-id entry.
                if (string.Equals(list[num].UniqueId, device.UniqueId))
                    list.RemoveAt(num);
                else
                    ++num;
            }
            list.Add(device);
        }

        private void RemoveDisconnected(List<UsbDevice> list)
        {
            if (list == null)
                return;
            if (list.Count <= 0)
                return;
            // For [connected, disconnected, connected] the index stays at 1 after the removal, so
            // the third entry is checked next and kept.
            int num = 0;
            while (true)
            {
                if (!list[num].IsConnected)
                {
                    list.RemoveAt(num);
                }
                else
                    ++num;
                if (num >= list.Count)
                    break;
            }
        }
    }
}
