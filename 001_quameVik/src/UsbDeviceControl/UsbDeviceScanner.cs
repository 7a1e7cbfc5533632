using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using Microsoft.Win32;
using DeviceDetection;
using quameVik.Android;
using quameVik.CoreFoundation;
using NativeConfigManager;
using ResourceKeys;

namespace UsbDeviceControl
{
    /// <summary>
    /// An USB device Monitor instance.
    /// </summary>
    internal partial class UsbDeviceScanner
    {
        #region Fields
        /// <summary>
        /// Android USB devices.
        /// </summary>
        private List<UsbDevice> usbDevices = new List<UsbDevice>();
        /// <summary>
        /// Record usb modem list.
        /// </summary>
        private Dictionary<string, UsbDevice> usbModems = new Dictionary<string, UsbDevice>(StringComparer.InvariantCultureIgnoreCase);//记录usb modem列表
        /// <summary>
        /// Created eagerly when the type is first used; the constructor is private, so the Instance
        /// property is the way to reach this object and its shared collections.
        /// </summary>
        private readonly static UsbDeviceScanner instance = new UsbDeviceScanner();
        /// <summary>
        /// Rebuilt on every scan pass: ScanDevices clears it and then keeps the first device seen
        /// for each non-empty key returned by GetVendorKey. Key comparison ignores case.
        /// </summary>
        private Dictionary<string, UsbDevice> devicesByVendorKey = new Dictionary<string, UsbDevice>(StringComparer.InvariantCultureIgnoreCase); //记录usb android连接情况
        /// <summary>
        /// Keyed by DeviceID. ScanDevices does not clear it, so an ID recorded in one scan stays
        /// recorded in later scans, and ProcessIosDevice uses that membership to decide whether a
        /// device goes into usbDevices.
        /// </summary>
        private Dictionary<string, UsbDevice> iosDevices = new Dictionary<string, UsbDevice>(StringComparer.InvariantCultureIgnoreCase); //记录匹配的ios设备
        /// <summary>
        /// Filled by RegisterAndroidDevices with the first device seen for each vendor key;
        /// ScanDevices does not clear it, so a key that is already present is not registered again.
        /// </summary>
        private Dictionary<string, UsbDevice> androidDevices = new Dictionary<string, UsbDevice>(StringComparer.InvariantCultureIgnoreCase); //记录匹配的android设备
        /// <summary>
        /// Keyed by the trimmed, lowercased hardware ID and cleared at the start of each scan pass;
        /// a later device with the same hardware ID overwrites an earlier one. Its count drives the
        /// Android rescan and the empty-scan exit in ScanDevices.
        /// </summary>
        private Dictionary<string, UsbDevice> presentDevices = new Dictionary<string, UsbDevice>(StringComparer.InvariantCultureIgnoreCase); //记录存在的设备列表
        /// <summary>
        /// One limit shared by three counters: androidRetries and modemRetries inside a ScanDevices
        /// call, and the per-device counts in retryCounts used by CheckDebugRetries. The
        /// constructor raises it from 3 to 8 on some OS types.
        /// </summary>
        private int maxRetryCount = 3;//处理过usb增加驱动处理 最大尝试次数
        /// <summary>
        /// Holds the thread started by StartMonitorThread; a new thread is created only when this
        /// is null or the previous thread has stopped.
        /// </summary>
        private Thread monitorThread;
        private static object syncRoot = new object();
        /// <summary>
        /// Counts how many times CheckDebugRetries has handled each DeviceID (key case ignored).
        /// Entries are only added or incremented in this class, so a device that reaches
        /// maxRetryCount stays there for later scans.
        /// </summary>
        private Dictionary<string, int> retryCounts = new Dictionary<string, int>(StringComparer.InvariantCultureIgnoreCase); //缓存处理过的Android设备,表示第N次处理过
        private UsbDevice lastConnectedDevice = null;
        /// <summary>
        /// Acquired and released inside the same ScanDevices pass around the check of the
        /// installing-driver dictionary. A Mutex is owned by the thread that waits on it, so the
        /// release has to stay on the same thread as the WaitOne.
        /// </summary>
        private Mutex devicesMutex = new Mutex();
        private static object stateLock = new object();
        #endregion Fields

        /// <summary>
        /// Runs once, for the singleton. For OSType.ALL or OSType.XP_SP2 the retry limit becomes 8,
        /// so those systems allow more rescans and more debug retries per device than the default
        /// of 3.
        /// </summary>
        private UsbDeviceScanner()
        {
            if (OSHelper.OSType == OSType.ALL || OSHelper.OSType == OSType.XP_SP2)
            {
                maxRetryCount = 8;
            }
        }

        /// <summary>
        /// Returns the live dictionary, not a copy; entries a caller adds or removes change how
        /// CheckDebugRetries treats those DeviceIDs.
        /// </summary>
        internal Dictionary<string, int> RetryCounts()
        {
            return retryCounts;
        }
        /// <summary>
        /// Get the single instance instance.
        /// </summary>
        public static UsbDeviceScanner Instance
        {
            get
            {
                return instance;
            }
        }

        /// <summary>
        /// Returns the live dictionary. ScanDevices clears it at the start of every pass, so a
        /// caller keeping the reference sees it empty and then refilled during a scan.
        /// </summary>
        internal Dictionary<string, UsbDevice> PresentDevicesByHardwareId()
        {
            return presentDevices;
        }

        /// <summary>
        /// Live reference to the vendor-key map; like presentDevices it is cleared and rebuilt on
        /// every scan pass.
        /// </summary>
        internal Dictionary<string, UsbDevice> DevicesByVendorKey()
        {
            return devicesByVendorKey;
        }

        /// <summary>
        /// Walks the current usbDevices list and counts entries that AndroidDeviceMonitor does not
        /// ignore. For example, with three listed devices of which one is on the ignore list, the
        /// result is 2; an empty list gives 0.
        /// </summary>
        public int CountNonIgnoredDevices()
        {
            int count = 0;
            foreach (UsbDevice device in usbDevices)
            {
                if (!AndroidDeviceMonitor.Instance.IsInIgnoreList(device))
                {
                    count++;
                }
            }
            return count;
        }
        /// <summary>
        /// 当前连接手机列表.
        /// Current mobile phone list.
        /// </summary>
        public List<UsbDevice> Devices()
        {
            // Returns the same list object that ScanDevices clears and refills in place, so the
            // contents can change under a caller that keeps the reference.
            return usbDevices;
        }

        /// <summary>
        /// Same list object as Devices().
        /// </summary>
        public List<UsbDevice> DeviceList()
        {
            return usbDevices;
        }

        /// <summary>
        /// Replaces the list reference itself. Later scans fill the new list, while references
        /// obtained earlier from Devices() or DeviceList() keep pointing to the old one.
        /// </summary>
        public void SetDevices(List<UsbDevice> devices)
        {
            usbDevices = devices;
        }

        internal UsbDevice LastConnectedDevice()
        {
            return lastConnectedDevice;
        }

        /// <summary>
        /// Plain field assignment with no locking; whichever caller writes last wins.
        /// </summary>
        internal void SetLastConnectedDevice(UsbDevice device)
        {
            lastConnectedDevice = device;
        }
        /// <summary>
        /// 处理苹果手机直接相关逻辑获取未连接手机的状态
        /// </summary>
        /// <param name="deviceKey"></param>
        /// <param name="hardwareId"></param>
        /// <param name="deviceClass"></param>
        /// <param name="deviceId"></param>
        /// <returns></returns>
        private ConnectMode GetAppleConnectMode(RegistryKey deviceKey, string hardwareId, string deviceClass, string deviceId)
        {
            // The mode only leaves UNKNOWN in three cases: a missing driver value on the device
            // key, a missing driver value on the second registry key (both DisconnectedDevice), or
            // a missing second key (NotTrustediOSDevice). Every other path, including a missing
            // first key in the else branch, returns UNKNOWN.
            ConnectMode mode = ConnectMode.UNKNOWN;
            // The else branch indexes hardwareIds[1] without a length check; GetConnectMode
            // returns before calling this method when there are fewer than two entries.
            string[] hardwareIds = hardwareId.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            // This class comparison ignores case, while the matching test in GetConnectMode
            // compares ordinally with case.
            if (deviceClass.Equals(StringDecoder.vyXGK203wmd(231070), StringComparison.InvariantCultureIgnoreCase))
            {
                // Checked on the key GetConnectMode already opened: a missing value counts as
                // disconnected, a present value leaves UNKNOWN.
                Object devDriver = deviceKey.GetValue(StringDecoder.vyXGK203wmd(231080));
                if (devDriver == null)
                {
                    mode = ConnectMode.DisconnectedDevice;
                }
            }
            else
            {
                // First lookup under HKEY_LOCAL_MACHINE, built from the second hardware ID entry
                // and the device ID; if the key does not exist the method returns UNKNOWN without
                // a second lookup.
                string subKeyString = string.Format(StringDecoder.vyXGK203wmd(231098), hardwareIds[1], deviceId);
                var iDevicesubKey = Registry.LocalMachine.OpenSubKey(subKeyString);
                Object iDeviceType = null;
                if (iDevicesubKey != null)
                {
                    iDeviceType = iDevicesubKey.GetValue(StringDecoder.vyXGK203wmd(231176));
                    iDevicesubKey.Close();
                    // Default for the second path segment; when the first key has a type value,
                    // that value plus a fixed suffix is used instead.
                    string iDeviceValue = StringDecoder.vyXGK203wmd(13818);
                    if (iDeviceType != null)
                    {
                        iDeviceValue = iDeviceType.ToString() + StringDecoder.vyXGK203wmd(231208);
                    }
                    // Second lookup reuses the same variables; whether this key exists decides
                    // between a driver-value check and NotTrustediOSDevice.
                    subKeyString = string.Format(StringDecoder.vyXGK203wmd(231216), hardwareIds[1], iDeviceValue);
                    iDevicesubKey = Registry.LocalMachine.OpenSubKey(subKeyString);
                    if (iDevicesubKey != null)
                    {
                        iDeviceType = iDevicesubKey.GetValue(StringDecoder.vyXGK203wmd(231080));
                        iDevicesubKey.Close();
                        if (iDeviceType == null)
                        {
                            mode = ConnectMode.DisconnectedDevice;
                        }
                    }
                    else
                    {
                        mode = ConnectMode.NotTrustediOSDevice;
                    }
                }
            }
            return mode;
        }
        /// <summary>
        /// get the device connect mode
        /// </summary>
        /// <param name="hardwareId">the hardware id</param>
        /// <param name="deviceId">device id</param>
        /// <param name="deviceClass">class</param>
        /// <param name="service">service</param>
        /// <param name="deviceType">device type (Android or iOS)</param>
        /// <returns>the device connect mode</returns>
        private ConnectMode GetConnectMode(string hardwareId, string deviceId, string deviceClass, string service, DeviceType deviceType)
        {
            // Returns UNKNOWN early for an empty device ID or a hardware ID with fewer than two
            // ';'-separated entries, which also keeps GetAppleConnectMode from indexing past the
            // array.
            ConnectMode mode = ConnectMode.UNKNOWN;
            string keyPath = "";
            if (string.IsNullOrEmpty(deviceId))
            {
                return mode;
            }
            string[] hardwareIds = hardwareId.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            if (hardwareIds.Length < 2)
            {
                return mode;
            }
            // Because && binds tighter than ||, this reads as: class match, or Win8, or (Win7 and
            // service contains the string and not 64-bit). When true the key is per-device, built
            // from hardwareIds[1] and deviceId; otherwise it is the class-wide key built from
            // UsbDevice.EYeCbxJYs71().
            if (deviceClass.Equals(StringDecoder.vyXGK203wmd(231070)) || OSHelper.OSType == OSType.Win8 || OSHelper.OSType == OSType.Win7 && service.Contains(StringDecoder.vyXGK203wmd(231380)) && !SystemPlatform.IsWin64)
            {
                keyPath = string.Format(StringDecoder.vyXGK203wmd(231398), hardwareIds[1], deviceId);
            }
            else { keyPath = string.Format(StringDecoder.vyXGK203wmd(231550), UsbDevice.EYeCbxJYs71()); }
            RegistryKey deviceKey = Registry.LocalMachine.OpenSubKey(keyPath);
            if (deviceKey != null)
            {
                // Repeats the test that chose the key path; the two must stay identical, otherwise
                // GetAppleConnectMode would be handed the class-wide key or the subkey search
                // would run on a per-device key.
                if (deviceClass.Equals(StringDecoder.vyXGK203wmd(231070)) || OSHelper.OSType == OSType.Win8 || OSHelper.OSType == OSType.Win7 && service.Contains(StringDecoder.vyXGK203wmd(231380)) && !SystemPlatform.IsWin64)
                {
                    mode = GetAppleConnectMode(deviceKey, hardwareId, deviceClass, deviceId);
                }
                else if (deviceKey.SubKeyCount > 0)
                {
                    // Looks for the first subkey whose name contains the device ID, ignoring case,
                    // and inspects only that one; the loop ends after the first match whether or
                    // not its key opens.
                    string[] iDeviceKeys = deviceKey.GetSubKeyNames();
                    for (int idx = 0; idx < iDeviceKeys.Length; idx++)
                    {
                        string iDevKey = iDeviceKeys[idx];
                        if (!string.IsNullOrEmpty(deviceId) && iDevKey.ToLower().Contains(deviceId.ToLower()))
                        {
                            string subKeyString = string.Format(StringDecoder.vyXGK203wmd(231654), UsbDevice.EYeCbxJYs71(), iDevKey);
                            RegistryKey iDeviceSubKey = Registry.LocalMachine.OpenSubKey(subKeyString);
                            // If the matching subkey cannot be opened the search stops and the
                            // mode stays UNKNOWN.
                            if (iDeviceSubKey == null)
                            {
                                break;
                            }
                            Object iDeviceError = iDeviceSubKey.GetValue(StringDecoder.vyXGK203wmd(231786));
                            // Only a stored value that is exactly 0 gives DisconnectedDevice; for
                            // example a value of 28 leaves UNKNOWN. The value is unboxed with an
                            // int cast, and this method has no catch around it.
                            if (iDeviceError != null && (int)iDeviceError == 0)
                            {
                                mode = ConnectMode.DisconnectedDevice;
                            }
                            iDeviceSubKey.Close();
                            break;
                        }
                    }
                }
                deviceKey.Close();
            }
            else if (deviceType == DeviceType.iOS)
            {
                mode = ConnectMode.NotTrustediOSDevice;
            }
            return mode;
        }
        /// <summary>
        /// 获取iOS设备的连接状态
        /// </summary>
        /// <param name="usb"></param>
        private void ProcessIosDevice(UsbDevice usb)
        {
            // The service name is trimmed and lowercased before the prefix test, so the match
            // ignores case and surrounding spaces.
            string service = usb.Service.Trim().ToLowerInvariant();
            string deviceId = usb.DeviceID;
            string deviceClass = usb.DeviceClass;
            string hardwareId = usb.HardwareId;
            DeviceType deviceType = usb.DeviceType;
            // Devices whose service starts with this string are always stored in iosDevices,
            // overwriting an earlier entry with the same ID; an UNKNOWN registry result becomes
            // USB_Install_Driver.
            if (service.StartsWith(StringDecoder.vyXGK203wmd(231380)))
            {
                ConnectMode mode = GetConnectMode(hardwareId, deviceId, deviceClass, service, deviceType);
                if (mode == ConnectMode.UNKNOWN)
                {
                    usb.ConnectMode = ConnectMode.USB_Install_Driver;
                }
                else
                {
                    usb.ConnectMode = mode;
                }
                iosDevices[deviceId] = usb;
            }
            else
            {
                // Other services are accepted only with a non-empty ID of at least 40 characters
                // that does not contain the separator string; a 39-character ID is skipped and is
                // added to usbDevices only if an earlier scan already stored that ID.
                if (!string.IsNullOrEmpty(deviceId) && !deviceId.Contains(StringDecoder.vyXGK203wmd(12954)) && deviceId.Length >= 40)
                {
                    ConnectMode mode = GetConnectMode(hardwareId, deviceId, deviceClass, service, deviceType);
                    if (mode == ConnectMode.UNKNOWN)
                    {
                        // With no registry answer, the existence of this directory decides the
                        // mode: missing gives USB_None_Driver, present gives Connected_iOS_Driver.
                        if (!Directory.Exists(StringDecoder.vyXGK203wmd(231802)))
                        {
                            usb.ConnectMode = ConnectMode.USB_None_Driver;
                        }
                        else
                        {
                            usb.ConnectMode = ConnectMode.Connected_iOS_Driver;
                        }
                    }
                    else
                    {
                        usb.ConnectMode = mode;
                    }
                    // Unlike the first branch, an existing entry is kept, so the stored object
                    // stays the first one seen, although the current object still gets its
                    // ConnectMode set.
                    if (!iosDevices.ContainsKey(deviceId))
                    {
                        iosDevices[deviceId] = usb;
                    }
                }
            }
            // Membership in iosDevices, which survives between scans, decides whether this device
            // object joins usbDevices; the Contains check prevents adding the same object twice.
            if (iosDevices.ContainsKey(deviceId) && !usbDevices.Contains(usb))
            {
                usbDevices.Add(usb);
            }
        }
        /// <summary>
        /// 判断连接port是否匹配
        /// </summary>
        /// <param name="service"></param>
        /// <param name="hardwareId"></param>
        /// <param name="deviceDesc"></param>
        /// <returns></returns>
        private bool IsPortMatched(string service, string hardwareId, string deviceDesc)
        {
            // Three direct rules, any of which matches: the description contains one string; the
            // description contains a second string while the hardware ID lacks
            // AndroidDeviceVendors.TNpCgEVFB2q(); or the hardware ID contains
            // AndroidDeviceVendors.Huawei1031 and the service contains a third string.
            bool matched = deviceDesc.Contains(StringDecoder.vyXGK203wmd(231936)) || (deviceDesc.Contains(StringDecoder.vyXGK203wmd(231946)) && !hardwareId.Contains(AndroidDeviceVendors.TNpCgEVFB2q())) || (hardwareId.Contains(AndroidDeviceVendors.Huawei1031) && service.Contains(StringDecoder.vyXGK203wmd(229162)));
            if (!matched)
            {
                // Fallback: each vendor from GetPortVendors is lowercased and searched in
                // hardwareId, so a match needs callers to pass a lowercased hardware ID, as
                // ScanDevices and IsDebugInterface do.
                foreach (var vendor in AndroidDeviceVendors.Instance.GetPortVendors())
                {
                    if (hardwareId.Contains(vendor.ToLowerInvariant()))
                    {
                        matched = true;
                        break;
                    }
                }
            }
            return matched;
        }
        /// <summary>
        /// Returns true when the service contains any of six strings, after setting the mode:
        /// USB_Install_Driver for a present device whose VID/PID is not on the debug list,
        /// otherwise USB_None_Debug. A non-present device always gets USB_None_Debug. Any exception
        /// is swallowed and reported as false, so ScanDevices then tries its next check.
        /// </summary>
        internal bool TryClassifyAdbService(UsbDevice usb)
        {
            bool handled = false;
            try
            {
                string service = usb.Service.Trim().ToLowerInvariant();
                if (service.Contains(StringDecoder.vyXGK203wmd(230884)) || service.Contains(StringDecoder.vyXGK203wmd(230900)) || service.Contains(StringDecoder.vyXGK203wmd(231956)) || service.Contains(StringDecoder.vyXGK203wmd(231976)) || service.Contains(StringDecoder.vyXGK203wmd(231996)) || service.Contains(StringDecoder.vyXGK203wmd(232018)))
                {
                    string hardwareId = usb.HardwareId.ToLowerInvariant();
                    if (usb.Present && !IsDebugVidPid(hardwareId))
                    {
                        usb.ConnectMode = ConnectMode.USB_Install_Driver;
                    }
                    else
                    {
                        usb.ConnectMode = ConnectMode.USB_None_Debug;
                    }
                    handled = true;
                }
            }
            catch (System.Exception)
            {
            }
            return handled;
        }
        /// <summary>
        ///检测手机是否处于debug
        /// </summary>
        /// <param name="service"></param>
        /// <param name="deviceClass"></param>
        /// <param name="hardwareId"></param>
        /// <param name="deviceDesc"></param>
        /// <returns></returns>
        private bool IsDebugInterface(string service, string deviceClass, string hardwareId, string deviceDesc)
        {
            // Treated as a debug interface when the class equals the shared debug class string or
            // the service equals one of six names, all ignoring case.
            bool isDebug = deviceClass.Equals(StringDecoder.vyXGK203wmd(231070), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(230740), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(232046), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(232064), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(232082), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(229306), StringComparison.OrdinalIgnoreCase) || service.Equals(StringDecoder.vyXGK203wmd(232106), StringComparison.OrdinalIgnoreCase);
            string lowerHardwareId = hardwareId.ToLowerInvariant();
            // For hardware containing AndroidDeviceVendors.ilGCGPTYwAs(), a port match turns a
            // debug result into non-debug; a non-debug result is never turned into debug by this
            // step.
            if (isDebug && lowerHardwareId.Contains(AndroidDeviceVendors.ilGCGPTYwAs()))
            {
                isDebug = !IsPortMatched(service, lowerHardwareId, deviceDesc);
            }
            //判定LG手机进入安装模式
            if (!isDebug)
            {
                // Last override: an LG hardware ID with this exact service counts as debug even
                // when the earlier checks said no.
                if (lowerHardwareId.Contains(AndroidDeviceVendors.LG) && service.Equals(StringDecoder.vyXGK203wmd(232130), StringComparison.OrdinalIgnoreCase))
                {
                    isDebug = true;
                }
            }
            return isDebug;
        }

        /// <summary>
        /// 判定是否是debug状态的vid，pid
        /// </summary>
        /// <param name="hardwareId"></param>
        /// <returns></returns>
        private bool IsDebugVidPid(string hardwareId)
        {
            bool debugStatus = false;
            var debugList = AndroidDeviceVendors.Instance.GetDebugVidPids();
            // Uses the second ';'-separated entry, removes every occurrence of a prefix string if
            // the entry starts with it, and compares what remains with each entry of
            // GetDebugVidPids, ignoring case; fewer than two entries returns false.
            string[] temp = hardwareId.ToLowerInvariant().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            if (temp.Length >= 2)
            {
                string vidpid = temp[1];
                if (vidpid.StartsWith(StringDecoder.vyXGK203wmd(232152)))
                {
                    vidpid = vidpid.Replace(StringDecoder.vyXGK203wmd(232152), "");
                }
                foreach (var x in debugList)
                {
                    if (vidpid.Equals(x, StringComparison.OrdinalIgnoreCase))
                    {
                        debugStatus = true;
                        break;
                    }
                }
            }
            return debugStatus;
        }
        /// <summary>
        /// 检测手机是否进入安装模式
        /// </summary>
        /// <param name="hardwareId"></param>
        /// <returns></returns>
        private bool IsInstallMode(string hardwareId)
        {
            // True when the hardware ID contains any lowercased key from WEqCgcMbRnp(), unless it
            // also contains AndroidDeviceVendors.Huawei103503. The hardware ID itself is not
            // lowercased here, so callers need to pass it in lowercase.
            bool isInstallMode = false;
            foreach (var key in AndroidDeviceVendors.Instance.WEqCgcMbRnp())
            {
                if (hardwareId.Contains(key.ToLower()) && !hardwareId.Contains(AndroidDeviceVendors.Huawei103503))
                {
                    isInstallMode = true;
                    break;
                }
            }
            return isInstallMode;
        }
        /// <summary>
        /// 判断是否没有取到手机android版本 万能匹配
        /// </summary>
        /// <param name="usb"></param>
        /// <param name="hardwareId"></param>
        private void ClassifyUnknownAndroid(UsbDevice usb, string hardwareId)
        {
            // Three outcomes: a known keyword with a debug VID/PID gives USB_None_Debug; a known
            // keyword otherwise gives USB_None_Debug when the device has a service and is not
            // AndroidDeviceVendors.Xiaomi, else USB_None_Driver; no keyword but this string in the
            // ID gives USB_None_Driver. Any other device is left unchanged and not listed.
            if (DeviceVendorDetector.Instance.ContainsKnownKeyword(hardwareId))
            {
                if (IsDebugVidPid(hardwareId))
                {
                    usb.ConnectMode = ConnectMode.USB_None_Debug;
                    if (!usbDevices.Contains(usb))
                    {
                        usbDevices.Add(usb);
                    }
                }
                else
                {
                    string service = usb.Service.Trim();
                    // An all-space service counts as empty because it is trimmed first.
                    if (!hardwareId.Contains(AndroidDeviceVendors.Xiaomi) && !string.IsNullOrEmpty(service))
                    {
                        usb.ConnectMode = ConnectMode.USB_None_Debug;
                    }
                    else
                    {
                        usb.ConnectMode = ConnectMode.USB_None_Driver;
                    }
                    if (!usbDevices.Contains(usb))
                    {
                        usbDevices.Add(usb);
                    }
                }
            }
            else if (hardwareId.Contains(StringDecoder.vyXGK203wmd(229826)))
            {
                usb.ConnectMode = ConnectMode.USB_None_Driver;
                if (!usbDevices.Contains(usb))
                {
                    usbDevices.Add(usb);
                }
            }
        }
        /// <summary>
        /// 各个设备接口的优先级
        /// </summary>
        /// <param name="usbDevs"></param>
        /// <param name="usbDev"></param>
        private void MergeInterface(ref List<UsbDevice> usbDevs, UsbDevice usbDev)
        {
            // Iterates a copy because the body can remove entries from usbDevs. Two interfaces
            // belong to the same device when either second hardware ID entry contains the other.
            UsbDevice[] existing = usbDevs.ToArray();
            bool addNew = true;
            foreach (var usbdev in existing)
            {
                string[] strIphoneHWSrc = usbDev.HardwareId.ToLower().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                string[] strIphoneHWDest = usbdev.HardwareId.ToLower().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                string tempDeviceID = usbdev.DeviceID;
                if (strIphoneHWSrc.Length > 1 && strIphoneHWDest.Length > 1)
                {
                    if (strIphoneHWSrc[1].Contains(strIphoneHWDest[1]) || strIphoneHWDest[1].Contains(strIphoneHWSrc[1]))
                    {
                        // A match alone drops the new interface, keeping the existing entry,
                        // unless one of the replacement rules below applies; the last matching
                        // entry in the list decides the final addNew value.
                        addNew = false;
                        // An existing entry with an empty ID or an ID containing either
                        // placeholder string is replaced by the new interface; if the old entry
                        // had the debug class, its description becomes the new entry's DeviceName.
                        if (string.IsNullOrEmpty(tempDeviceID) || tempDeviceID.Contains(StringDecoder.vyXGK203wmd(12954)) || tempDeviceID.Contains(StringDecoder.vyXGK203wmd(200970)))
                        {
                            usbDevs.Remove(usbdev);
                            if (!usbDevs.Contains(usbDev))
                            {
                                if (usbdev.DeviceClass.Equals(StringDecoder.vyXGK203wmd(231070), StringComparison.OrdinalIgnoreCase))
                                {
                                    usbDev.DeviceName = usbdev.DeviceDesc;
                                }
                                usbDevs.Add(usbDev);
                            }
                        }
                        else if (strIphoneHWSrc[1].Contains(AndroidDeviceVendors.Huawei) && tempDeviceID.Equals(StringDecoder.vyXGK203wmd(14006)))
                        {
                            usbDevs.Remove(usbdev);
                            if (usbdev.DeviceClass.Equals(StringDecoder.vyXGK203wmd(231070), StringComparison.OrdinalIgnoreCase))
                            {
                                usbDev.DeviceName = usbdev.DeviceDesc;
                            }
                            addNew = true;
                        }
                    }
                }
            }
            if (addNew && !usbDevs.Contains(usbDev))
            {
                usbDevs.Add(usbDev);
            }
        }

        /// <summary>
        /// With nothing listed yet, all collected debug interfaces are moved in unchanged.
        /// Otherwise each pending Android interface is matched against listed Android devices, may
        /// give its ID and name to a matched device, and is dropped once matched; unmatched
        /// interfaces are appended. Any exception ends the merge silently, leaving debugDevices
        /// uncleared.
        /// </summary>
        private void MergeDebugInterfaces(List<UsbDevice> debugDevices)
        {
            if (usbDevices.Count == 0)
            {
                foreach (var x in debugDevices)
                {
                    usbDevices.Add(x);
                }
                debugDevices.Clear();
                return;
            }
            try
            {
                UsbDevice[] pending = debugDevices.ToArray();
                UsbDevice[] current = usbDevices.ToArray();
                foreach (var iDevice in pending)
                {
                    if (iDevice.DeviceType != DeviceType.Android)
                    { continue; }
                    string[] strIDHisKey = iDevice.HardwareId.ToLower().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                    if (strIDHisKey.Length == 0)
                    { continue; }
                    // The search key is the first two '&'-parts of the first hardware ID entry
                    // joined with a separator string; for an entry with three parts such as
                    // vendor, product and interface, the third part is ignored so all interfaces
                    // of one device match.
                    string[] strKeyIDSearchSrcs = strIDHisKey[0].Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                    // 双发判断
                    if (strKeyIDSearchSrcs.Length < 2)
                    { continue; }
                    string strBreakKeySearchKey = strKeyIDSearchSrcs[0] + StringDecoder.vyXGK203wmd(12954) + strKeyIDSearchSrcs[1];
                    foreach (var dev in current)
                    {
                        if (dev.DeviceType != DeviceType.Android)
                        { continue; }
                        string strDMHardwareId = dev.HardwareId.ToLower();
                        string dmDeviceID = dev.DeviceID;
                        string dmID = iDevice.DeviceID;
                        string tmpService = iDevice.Service.ToLower();
                        string tmpDeviceClass = iDevice.DeviceClass.ToLower();
                        string dmdevdesc = iDevice.DeviceDesc.ToLower();
                        if (strDMHardwareId.Contains(strBreakKeySearchKey))
                        {
                            bool isDevPortFIndFlag = false;
                            // A debug interface with a real ID gives that ID and its name to a
                            // matched device whose ID is empty, equals the placeholder string, or
                            // contains either placeholder; the Remove and Add move that device to
                            // the end of the list.
                            if (IsDebugInterface(tmpService, tmpDeviceClass, strDMHardwareId, dmdevdesc) && !dmID.Contains(StringDecoder.vyXGK203wmd(12954)) && !string.IsNullOrEmpty(dmID))
                            {
                                if (string.IsNullOrEmpty(dmDeviceID) || dmDeviceID.Contains(StringDecoder.vyXGK203wmd(12954)) || dmDeviceID.Equals(StringDecoder.vyXGK203wmd(14006)) || dmDeviceID.Contains(StringDecoder.vyXGK203wmd(200970)))
                                {
                                    usbDevices.Remove(dev);
                                    dev.DeviceID = dmID;
                                    dev.DeviceName = iDevice.DeviceName;
                                    usbDevices.Add(dev);
                                    isDevPortFIndFlag = true;
                                }
                            }

                            string[] tmpHardWhisKeys = strDMHardwareId.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                            // Applies to every matched device whose second hardware ID entry
                            // equals AndroidDeviceVendors.Huawei1035, whether or not an ID was
                            // transferred.
                            if (tmpHardWhisKeys.Length >= 2 && tmpHardWhisKeys[1].Equals(AndroidDeviceVendors.Huawei1035))
                            {
                                dev.ConnectMode = ConnectMode.None_Open_Power;
                            }

                            // A pending interface leaves the list as soon as any listed device
                            // matches, so it is never appended below; the inner search continues
                            // only when no ID was transferred.
                            if (debugDevices.Count > 0)
                            {
                                debugDevices.Remove(iDevice);
                            }
                            if (isDevPortFIndFlag)
                            {
                                break;
                            }
                        }
                    }
                }
                foreach (var dev in debugDevices)
                {
                    string hardWareIDDev = dev.HardwareId.ToLower();
                    // Because && binds tighter than ||, this reads as: Huawei1031 in the ID, or
                    // (the ID ends with GWXCg8FD4ZH() and the mode is USB_None_Debug). For those,
                    // a compatible-ID string decides between USB_None_Debug and USB_None_Driver
                    // before the device is appended.
                    if (hardWareIDDev.Contains(AndroidDeviceVendors.Huawei1031) || hardWareIDDev.EndsWith(AndroidDeviceVendors.GWXCg8FD4ZH(), StringComparison.InvariantCultureIgnoreCase) && dev.ConnectMode == ConnectMode.USB_None_Debug)
                    {
                        if (dev.CompatibleIDs.ToLowerInvariant().Contains(StringDecoder.vyXGK203wmd(232164)))
                        {
                            dev.ConnectMode = ConnectMode.USB_None_Debug;
                        }
                        else
                        {
                            dev.ConnectMode = ConnectMode.USB_None_Driver;
                        }
                    }
                    //无匹配关系，则直接加入
                    usbDevices.Add(dev);
                }
                debugDevices.Clear();
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// 获取匹配的设备接口路径
        /// </summary>
        /// <param name="searchKey"></param>
        /// <returns></returns>
        private List<string> GetInterfacePaths(string searchKey)
        {
            // Returns the device paths of the interface class from UsbDevice.EYeCbxJYs71() whose
            // path contains searchKey, ignoring case; returns null when the device set cannot be
            // opened, and an empty list when nothing matches.
            uint index = 0u;
            uint requiredSize = 0u;
            Guid classGuid = new Guid(UsbDevice.EYeCbxJYs71());
            var IPhoneKeysSearch = new List<string>();
            IntPtr deviceInfoSet = SetupApi.SetupDiGetClassDevs(ref classGuid, null, IntPtr.Zero, SetupApi.UIrCvR2JihI | SetupApi.FYcCvOKoxCA);
            if (Common.GetIntPtrValue(deviceInfoSet) == SetupApi.INVALID_HANDLE_VALUE)
            {
                return null;
            }
            try
            {
                SetupApi.SP_DEVINFO_DATA devInfo = new SetupApi.SP_DEVINFO_DATA();
                devInfo.cbSize = (uint)Marshal.SizeOf<SetupApi.SP_DEVINFO_DATA>(devInfo);
                devInfo.DevInst = IntPtr.Zero;
                devInfo.ClassGuid = classGuid;
                devInfo.Reserved = 0;
                SetupApi.SP_DEVICE_INTERFACE_DATA interfaceData = new SetupApi.SP_DEVICE_INTERFACE_DATA();
                interfaceData.cbSize = (uint)Marshal.SizeOf<SetupApi.SP_DEVICE_INTERFACE_DATA>(interfaceData);
                SetupApi.SP_DEVICE_INTERFACE_DETAIL_DATA detailData = new SetupApi.SP_DEVICE_INTERFACE_DETAIL_DATA();
                // SetupAPI expects the size of the fixed header here, not of the whole struct: 8
                // on 64-bit, and 4 plus the character size on 32-bit, for example 6 with 2-byte
                // characters.
                if (IntPtr.Size == 8)
                {
                    detailData.cbSize = 8;
                }
                else
                {
                    detailData.cbSize = (uint)(4 + Marshal.SystemDefaultCharSize);
                }
                index = 0;
                while (SetupApi.SetupDiEnumDeviceInterfaces(deviceInfoSet, IntPtr.Zero, ref classGuid, index, ref interfaceData))
                {
                    requiredSize = 0;
                    //传入IntPtr.Zero以获得interfacedetaildata大小
                    if (!SetupApi.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, IntPtr.Zero, 0, ref requiredSize, IntPtr.Zero))
                    {
                        //创建detaildata对象
                        if (SetupApi.SetupDiGetDeviceInterfaceDetail(deviceInfoSet, ref interfaceData, ref detailData, requiredSize, ref requiredSize, ref devInfo))
                        {
                            if (detailData.DevicePath.IndexOf(searchKey, StringComparison.OrdinalIgnoreCase) >= 0)
                            {
                                IPhoneKeysSearch.Add(detailData.DevicePath);
                            }
                        }
                    }
                    index++;
                }
                return IPhoneKeysSearch;
            }
            finally
            {
                // The device set is destroyed on every exit after a valid handle, including the
                // return inside try.
                SetupApi.SetupDiDestroyDeviceInfoList(deviceInfoSet);
            }
        }
        /// <summary>
        /// 获取驱动状态
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        private DeviceStatus GetDeviceStatus(SetupApi.SP_DEVINFO_DATA info)
        {
            DeviceStatus result = DeviceStatus.Unknown;
            try
            {
                int status = 0;
                int problem = 0;
                // A failed status query is reported as Disabled, which makes ScanDevices try to
                // enable the device.
                var ret = ConfigManagerApi.CM_Get_DevNode_Status(ref status, ref problem, info.DevInst, 0);
                if (ret != ConfigManagerApi.CR_SUCCESS)
                {
                    return DeviceStatus.Disabled;
                }

                //http://msdn.microsoft.com/en-us/library/ff538713(v=VS.85).aspx
                if ((status & 0x400) != 0 && (problem == 22 || problem == 32)) // DN_HAS_PROBLEM
                {
                    result = DeviceStatus.Disabled;
                }
                else {
                    result = DeviceStatus.Enabled;
                }
            }
            catch
            {
            }
            return result;
        }
        /// <summary>
        /// 获取、设置驱动状态
        /// </summary>
        /// <param name="deviceInfoSet"></param>
        /// <param name="info"></param>
        /// <param name="enable"></param>
        /// <returns></returns>
        private DeviceStatus ChangeDeviceState(IntPtr deviceInfoSet, SetupApi.SP_DEVINFO_DATA info, bool enable)
        {
            // Enabling performs one global enable call first and then a config-specific enable
            // through the shared tail; disabling uses only the tail. The result reports whether
            // the last class-installer call succeeded: Enabled on success, Disabled on failure,
            // whichever state was requested.
            bool success = false;
            SetupApi.SP_PROPCHANGE_PARAMS changeParams = new SetupApi.SP_PROPCHANGE_PARAMS();
            int paramsSize;
            IntPtr paramsPtr;
            IntPtr infoPtr;
            if (enable)
            {
                changeParams.ClassInstallHeader.cbSize = (uint)Marshal.SizeOf(typeof(SetupApi.SP_CLASSINSTALL_HEADER));
                changeParams.ClassInstallHeader.InstallFunction = SetupApi.vqACN3DTnbm;
                changeParams.StateChange = 1; // DICS_ENABLE
                changeParams.Scope = 1; // DICS_FLAG_GLOBAL
                changeParams.HwProfile = 0;
                // 准备好参数结构
                paramsSize = Marshal.SizeOf(typeof(SetupApi.SP_PROPCHANGE_PARAMS));
                paramsPtr = Marshal.AllocHGlobal(paramsSize);
                Marshal.StructureToPtr(changeParams, paramsPtr, true);
                infoPtr = Marshal.AllocHGlobal(Marshal.SizeOf<SetupApi.SP_DEVINFO_DATA>(info));
                Marshal.StructureToPtr(info, infoPtr, true);

                // The success of this global call is not returned; the tail below overwrites it.
                success = SetupApi.SetupDiSetClassInstallParams(deviceInfoSet, infoPtr, paramsPtr, paramsSize);
                if (success)
                {
                    success = SetupApi.SetupDiCallClassInstaller(SetupApi.vqACN3DTnbm, deviceInfoSet, infoPtr);
                }

                changeParams.ClassInstallHeader.cbSize = (uint)Marshal.SizeOf(typeof(SetupApi.SP_CLASSINSTALL_HEADER));
                changeParams.ClassInstallHeader.InstallFunction = SetupApi.vqACN3DTnbm;
                changeParams.StateChange = 1; // DICS_ENABLE
                changeParams.Scope = 2; // DICS_FLAG_CONFIGSPECIFIC
                changeParams.HwProfile = 0;
            }
            else
            {
                changeParams.ClassInstallHeader.cbSize = (uint)Marshal.SizeOf(typeof(SetupApi.SP_CLASSINSTALL_HEADER));
                changeParams.ClassInstallHeader.InstallFunction = SetupApi.vqACN3DTnbm;
                changeParams.StateChange = 2; // DICS_DISABLE
                changeParams.Scope = 2; // DICS_FLAG_CONFIGSPECIFIC
                changeParams.HwProfile = 0;
            }
            // 准备好参数结构
            paramsSize = Marshal.SizeOf(typeof(SetupApi.SP_PROPCHANGE_PARAMS));
            // Both structures are copied into unmanaged memory because the class-install calls
            // take pointers.
            paramsPtr = Marshal.AllocHGlobal(paramsSize);
            Marshal.StructureToPtr(changeParams, paramsPtr, true);
            infoPtr = Marshal.AllocHGlobal(Marshal.SizeOf<SetupApi.SP_DEVINFO_DATA>(info));
            Marshal.StructureToPtr(info, infoPtr, true);

            success = SetupApi.SetupDiSetClassInstallParams(deviceInfoSet, infoPtr, paramsPtr, paramsSize);
            if (success)
            {
                success = SetupApi.SetupDiCallClassInstaller(SetupApi.vqACN3DTnbm, deviceInfoSet, infoPtr);
            }
            if (success)
            {
                return DeviceStatus.Enabled;
            }
            return DeviceStatus.Disabled;
        }
        /// <summary>
        /// 判断设备状态，驱动安装，启动
        /// </summary>
        /// <param name="usb"></param>
        /// <param name="lpDeviceInfoSet"></param>
        /// <param name="info"></param>
        /// <returns></returns>
        private bool TryEnableDevice(UsbDevice usb, IntPtr lpDeviceInfoSet, SetupApi.SP_DEVINFO_DATA info)
        {
            // A state change is attempted only on Win7 or OSType.ALL; elsewhere the status stays
            // Unknown and the method returns true, so the device is classified as usual.
            bool enabled = true;
            DeviceStatus status = DeviceStatus.Unknown;
            if (OSHelper.OSType == OSType.Win7 || OSHelper.OSType == OSType.ALL)
            {
                status = ChangeDeviceState(lpDeviceInfoSet, info, true);
            }//check出状态不对就设为正常的
            // When enabling fails, the device is listed as DisabledDevice and false stops
            // ScanDevices from classifying it further.
            if (status == DeviceStatus.Disabled)
            {
                enabled = false;
                usb.DeviceStatus = DeviceStatus.Disabled;
                usb.ConnectMode = ConnectMode.DisabledDevice;
                //禁用了
                if (!usbDevices.Contains(usb))
                {
                    usbDevices.Add(usb);
                }
            }
            usb.DeviceStatus = status;
            return enabled;
        }
        /// <summary>
        /// 从HardwareId中获取设备标识
        /// </summary>
        /// <param name="usb"></param>
        /// <returns></returns>
        private string GetVendorKey(UsbDevice usb)
        {
            // Needs at least two ';'-separated entries; takes the first '&'-part of the first
            // entry and removes a prefix string. Returns empty for
            // AndroidDeviceVendors.AppleDevice, for keys in the DeviceVendorDetector keyword map,
            // or on any exception, and ScanDevices skips empty keys.
            try
            {
                string[] hardwareIds = usb.HardwareId.ToLowerInvariant().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                if (hardwareIds.Length > 1)
                {
                    string[] parts = hardwareIds[0].Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                    if (parts.Length > 0)
                    {
                        string key = parts[0].Replace(StringDecoder.vyXGK203wmd(232152), "");
                        if (!key.Equals(AndroidDeviceVendors.AppleDevice) && !DeviceVendorDetector.Instance.GetKeywordMap().ContainsKey(key))
                        {
                            return key;
                        }
                    }
                }
            }
            catch
            {
            }
            return string.Empty;
        }
        /// <summary>
        /// 记录usb modem设备
        /// </summary>
        private void CollectUsbModems()
        {
            // Walks the same setup class as ScanDevices with its own flags and keeps devices whose
            // trimmed hardware ID starts with the same prefix and whose type is known. The first
            // device per hardware ID wins, is set to USB_None_Debug, and later lets ScanDevices
            // restart when an Android device carries that ID.
            Guid classGuid = new Guid(UsbDevice.EYeCbxJYs71());
            int flags = SetupApi.UIrCvR2JihI | SetupApi.PcmCvsrD2RU;
            try
            {
                IntPtr deviceInfoSet = SetupApi.SetupDiGetClassDevs(ref classGuid, null, IntPtr.Zero, flags);
                if (Common.GetIntPtrValue(deviceInfoSet) != SetupApi.INVALID_HANDLE_VALUE)
                {
                    uint index = 0;
                    while (true)
                    {
                        SetupApi.SP_DEVINFO_DATA info;
                        info = new SetupApi.SP_DEVINFO_DATA();
                        info.cbSize = (uint)Marshal.SizeOf<SetupApi.SP_DEVINFO_DATA>(info);
                        if (!SetupApi.SetupDiEnumDeviceInfo(deviceInfoSet, index, ref info))
                        {
                            break;
                        }
                        UsbDevice usb = UsbDevice.Instance.CreateFromDeviceInfo(deviceInfoSet, info);
                        if (usb != null)
                        {
                            string hardwareId = usb.HardwareId.Trim();
                            if (hardwareId.StartsWith(StringDecoder.vyXGK203wmd(230874), StringComparison.InvariantCultureIgnoreCase) && usb.DeviceType != DeviceType.Unknown)
                            {
                                if (!usbModems.ContainsKey(hardwareId))
                                {
                                    usb.ConnectMode = ConnectMode.USB_None_Debug;
                                    usbModems.Add(hardwareId, usb);
                                }
                            }
                        }
                        index++;
                    }

                }
            }
            catch (System.Exception)
            {
            }

        }
        private void AbortMonitorThread()
        {
            // Any exception from Abort, including on runtimes that do not support it, is
            // swallowed.
            if (monitorThread != null && monitorThread.ThreadState != ThreadState.Stopped)
            {
                try
                {
                    monitorThread.Abort();
                }
                catch
                { }
            }
        }

        /// <summary>
        /// The state argument has to be a boxed int, the attempt limit. Each attempt locates the
        /// root device node and asks for re-enumeration, waiting one second after a failure. With a
        /// limit of 0 it stops after the first success or after three failed attempts; with a limit
        /// of N it always runs N+1 attempts, successful or not, for example 3 attempts for N=2.
        /// </summary>
        internal void WaitForDeviceReady(object state)
        {
            int result = -1;
            int attempts = 0;
            int maxAttempts = (int)state;
            while (true)
            {
                attempts++;
                try
                {
                    IntPtr machine;
                    machine = new IntPtr();
                    result = ConfigManagerApi.CM_Locate_DevNode(ref machine, null, ConfigManagerApi.HfqCvlTtsY4);
                    if (result == ConfigManagerApi.CR_SUCCESS)
                    {
                        // Re-enumeration is requested only after the node lookup succeeded, so
                        // result reflects whichever call ran last.
                        result = ConfigManagerApi.CM_Reenumerate_DevNode(machine, ConfigManagerApi.i7eCvdYvbU8);
                    }
                }
                catch (System.Exception)
                {
                    result = -1;
                }
                if (result != ConfigManagerApi.CR_SUCCESS)
                {
                    Utility.WaitSeconds(1);
                }
                if (maxAttempts == 0)
                {
                    if (result != ConfigManagerApi.CR_SUCCESS && attempts <= 2)
                    {
                        continue;
                    }
                    Utility.WaitSeconds(0.1);
                    break;
                }
                else if (attempts > maxAttempts)
                {
                    break;
                }
            }
        }

        /// <summary>
        /// 最大监察时间
        /// </summary>
        /// <param name="times"></param>
        internal void StartMonitorThread(int times)
        {
            // Does nothing when a monitor thread is still running. Otherwise it starts one and
            // blocks the caller, polling every 50 ms, until the thread stops or 60 seconds pass;
            // the thread keeps running after a timeout because it is a background thread.
            try
            {
                if (monitorThread == null || monitorThread.ThreadState == ThreadState.Stopped)
                {
                    monitorThread = new Thread(WaitForDeviceReady);
                    monitorThread.Name = StringDecoder.vyXGK203wmd(232208);
                    monitorThread.IsBackground = true;
                    monitorThread.Start(times);
                    DateTime start = DateTime.Now;
                    while (true)
                    {
                        DateTime now = DateTime.Now;
                        // Elapsed time from the difference of the two tick counts; more than 60
                        // seconds ends the wait.
                        var elapsed = TimeSpan.FromTicks(now.Ticks) - TimeSpan.FromTicks(start.Ticks);
                        if (monitorThread == null || monitorThread.ThreadState == ThreadState.Stopped || elapsed.TotalSeconds > 60)
                            break;
                        Utility.WaitSeconds(0.05);
                    }
                }
            }
            catch (System.Exception)
            { AbortMonitorThread(); }
        }
        /// <summary>
        /// 更新当前手机连接情况
        /// </summary>
        /// <param name="isNewDeviceRecognition"> 传入时判断是否驱动安装成功，是否出现新的手机设备，</param>
        public void RefreshDevices(bool isNewDeviceRecognition)
        {
            // Uses the Connected mode, so a scan that finds no matching devices stops the
            // AndroidDeviceMonitor timer.
            ScanDevices(isNewDeviceRecognition, UsbNotification.USB_DEVICE_CONNECTED_MODE.Connected);
        }

        /// <summary>
        /// Repeats whole passes until one completes. A pass restarts when Android hardware is
        /// present and androidRetries is below maxRetryCount, when an Android device's hardware ID
        /// is a recorded modem, or when CheckDebugRetries asks for it. With a limit of 3 and one
        /// Android device present, passes 1 to 3 restart after 100 ms and pass 4 goes on; a modem
        /// or debug restart resets androidRetries, so those three extra passes repeat.
        /// </summary>
        public void ScanDevices(bool isNewDeviceRecognition, UsbNotification.USB_DEVICE_CONNECTED_MODE connectMode)
        {
            // Both counters are local to the call; modemRetries is never reset, so one call
            // restarts for modems at most maxRetryCount times.
            int modemRetries = 0;
            int androidRetries = 0;
            Guid classGuid = new Guid(UsbDevice.EYeCbxJYs71());
            while (true)
            {
                // The shared collections are emptied at the start of every pass, so a reader can
                // see them empty while a scan is running.
                usbDevices.Clear();
                presentDevices.Clear();
                devicesByVendorKey.Clear();
                int flags = SetupApi.FYcCvOKoxCA | SetupApi.PcmCvsrD2RU | SetupApi.vNBCv5E4UsT;
                try
                {
                    IntPtr deviceInfoSet = SetupApi.SetupDiGetClassDevs(ref classGuid, null, IntPtr.Zero, flags);
                    if (Common.GetIntPtrValue(deviceInfoSet) != SetupApi.INVALID_HANDLE_VALUE)
                    {
                        List<UsbDevice> debugDevices = new List<UsbDevice>();
                        SetupApi.SP_DEVINFO_DATA info;
                        info = new SetupApi.SP_DEVINFO_DATA();
                        info.cbSize = (uint)Marshal.SizeOf<SetupApi.SP_DEVINFO_DATA>(info);
                        uint index = 0;
                        while (SetupApi.SetupDiEnumDeviceInfo(deviceInfoSet, index, ref info))
                        {
                            UsbDevice usb = UsbDevice.Instance.CreateFromDeviceInfo(deviceInfoSet, info);//构造usbdevice信息
                            if (usb != null)
                            {
                                DeviceType deviceType = usb.DeviceType;
                                string hardwareId = usb.HardwareId.Trim().ToLowerInvariant();
                                // Devices whose hardware ID lacks this prefix, or whose type is
                                // Unknown, are skipped entirely and do not even count as present.
                                if (hardwareId.StartsWith(StringDecoder.vyXGK203wmd(230874), StringComparison.OrdinalIgnoreCase) && deviceType != DeviceType.Unknown)
                                {
                                    string devClass = usb.DeviceClass.Trim().ToLowerInvariant();
                                    string service = usb.Service.Trim().ToLowerInvariant();
                                    usb.IsConnectedUsb = true;
                                    // Recorded before the exclusion and enable checks, so excluded
                                    // Android hardware still counts for the Android rescan and the
                                    // empty-scan exit.
                                    presentDevices[hardwareId] = usb;
                                    // Non-Android devices always continue; Android devices
                                    // continue only if their hardware is not excluded.
                                    if (deviceType != DeviceType.Android || !IsExcludedHardware(hardwareId))
                                    {
                                        string vendorKey = GetVendorKey(usb);
                                        if (!string.IsNullOrEmpty(vendorKey) && !devicesByVendorKey.ContainsKey(vendorKey))
                                        {
                                            devicesByVendorKey[vendorKey] = usb;
                                        }
                                        // Any status other than Enabled, including Unknown, goes
                                        // through TryEnableDevice.
                                        DeviceStatus status = GetDeviceStatus(info);
                                        bool usable = true;
                                        if (status != DeviceStatus.Enabled)
                                        {
                                            usable = TryEnableDevice(usb, deviceInfoSet, info);
                                        }
                                        else
                                        {
                                            usb.DeviceStatus = status;
                                        }
                                        if (usable)
                                        {
                                            if (deviceType == DeviceType.iOS)
                                            {
                                                ProcessIosDevice(usb);
                                            }
                                            else if (deviceType == DeviceType.Android)
                                            {
                                                string deviceDesc = usb.DeviceDesc.Trim().ToLowerInvariant();
                                                // An Android device with neither class nor service
                                                // and hardware accepted by rS0CoDjTMXi is listed at
                                                // once as needing a driver.
                                                if (string.IsNullOrEmpty(devClass) && string.IsNullOrEmpty(service) && AndroidDeviceVendors.Instance.rS0CoDjTMXi(hardwareId))
                                                {
                                                    usb.ConnectMode = ConnectMode.USB_None_Driver;
                                                    if (!usbDevices.Contains(usb))
                                                    {
                                                        usbDevices.Add(usb);
                                                    }
                                                }
                                                else if (!IsSamsungSpecialMode(usb))
                                                {
                                                    TryMarkSamsungDriverInstall(ref usb);
                                                    // Order matters: the service check runs first, then
                                                    // the debug-interface check, then the port check,
                                                    // and the first that applies decides the device's
                                                    // handling.
                                                    if (TryClassifyAdbService(usb))
                                                    {
                                                        if (!usbDevices.Contains(usb))
                                                        {
                                                            usbDevices.Add(usb);
                                                        }
                                                    }
                                                    else if (IsDebugInterface(service, devClass, hardwareId, deviceDesc))
                                                    {
                                                        usb.ConnectMode = ConnectMode.USB_None_Debug;
                                                        // The first debug interface is stored directly;
                                                        // later ones go through MergeInterface so interfaces
                                                        // of the same device collapse into one entry.
                                                        if (debugDevices.Count == 0)
                                                        {
                                                            debugDevices.Add(usb);
                                                        }
                                                        else
                                                        {
                                                            MergeInterface(ref debugDevices, usb);
                                                            // When the new interface has the debug class, listed
                                                            // debug entries whose second hardware ID entry
                                                            // occurs in its hardware ID take its description as
                                                            // their name. devClass is lowercased, while the
                                                            // comparison is ordinal and case-sensitive.
                                                            if (devClass.Equals(StringDecoder.vyXGK203wmd(231070)))
                                                            {
                                                                foreach (UsbDevice debugDevice in debugDevices)
                                                                {
                                                                    string[] debugHardwareIds = debugDevice.HardwareId.ToLowerInvariant().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                                                                    if (debugHardwareIds.Length > 1 && hardwareId.Contains(debugHardwareIds[1]))
                                                                    {
                                                                        debugDevice.DeviceName = usb.DeviceDesc;
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }
                                                    else if (!IsPortMatched(service, hardwareId, deviceDesc))
                                                    {
                                                        ClassifyUnknownAndroid(usb, hardwareId);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            index++;
                        }
                        SetupApi.SetupDiDestroyDeviceInfoList(deviceInfoSet);
                        // The Android-present rescan happens before any merging, so the work of
                        // those passes is discarded.
                        if (androidRetries < maxRetryCount && presentDevices.Count > 0)
                        {
                            bool hasAndroid = false;
                            foreach (var x in presentDevices.Values)
                            {
                                if (x.DeviceType == DeviceType.Android)
                                {
                                    hasAndroid = true;
                                    break;
                                }
                            }
                            if (hasAndroid)
                            {
                                androidRetries++;
                                Utility.WaitSeconds(0.1);
                                continue;
                            }
                        }
                        // In Connected mode an empty pass ends the scan with empty lists; other
                        // modes continue into the passes below with empty lists.
                        if (presentDevices.Count == 0 && connectMode == UsbNotification.USB_DEVICE_CONNECTED_MODE.Connected)
                        {
                            androidRetries = 0;
                            AndroidDeviceMonitor.Instance.StopTimer();//关闭定时器
                            break;
                        }
                        if (debugDevices.Count > 0)
                        {
                            lock (this)
                            {
                                MergeDebugInterfaces(debugDevices);
                            }
                        }
                        // Duplicates are removed by DeviceID before MergeMotorolaDevices copies
                        // one ID onto several devices, and entries with placeholder IDs are
                        // removed last, after the vendor passes that rely on them.
                        RemoveDuplicateDevices();
                        MergeMotorolaDevices();
                        FilterHuaweiDevices();
                        RemoveInvalidDeviceIds();
                        //安装中的驱动字典
                        Dictionary<string, int> installing = AndroidDriverManager.Instance.InstallingDriverDictionary;
                        UsbDevice[] snapshot = usbDevices.ToArray();
                        bool restart = false;
                        try
                        {
                            try
                            {
                                // The loop itself does not change usbDevices; the finally block
                                // rebuilds the list from the snapshot taken just before and
                                // releases the mutex on the same thread.
                                devicesMutex.WaitOne();
                                foreach (var x in snapshot)
                                {
                                    if (x.DeviceType == DeviceType.Android && IsKnownAndroidHardware(x.HardwareId))
                                    {
                                        string dmDeviceID = x.DeviceID;
                                        // A device still in the installing dictionary keeps its
                                        // entry while it has no driver; once its mode is anything
                                        // else the entry is removed.
                                        if (installing.ContainsKey(dmDeviceID))
                                        {
                                            //没有安装驱动的debug有可能还在字典中
                                            if (x.ConnectMode == ConnectMode.USB_None_Driver)
                                            {
                                                continue;
                                            }
                                            installing.Remove(dmDeviceID);
                                        }
                                        // A listed Android device whose hardware ID is a recorded
                                        // modem restarts the whole scan after 100 ms, at most
                                        // maxRetryCount times per call.
                                        if (modemRetries < maxRetryCount && usbModems.ContainsKey(x.HardwareId) && x.DeviceType == DeviceType.Android)
                                        {
                                            modemRetries++;
                                            Utility.WaitSeconds(0.1);
                                            androidRetries = 0;
                                            restart = true;
                                            break;
                                        }
                                    }
                                }
                            }
                            catch (System.Exception)
                            {
                            }
                        }
                        finally
                        {
                            usbDevices.Clear();
                            foreach (var x in snapshot)
                            {
                                usbDevices.Add(x);
                            }
                            devicesMutex.ReleaseMutex();
                        }
                        if (restart)
                        {
                            continue;
                        }

                        // A debug device under its retry limit triggers a full rescan after half a
                        // second with the Android rescan counter reset.
                        if (CheckDebugRetries())
                        {
                            Utility.WaitSeconds(0.5);
                            androidRetries = 0;
                            LogFormatted(StringDecoder.vyXGK203wmd(232286), StringDecoder.vyXGK203wmd(232286));
                            continue;
                        }
                        if (usbDevices.Count > 0)
                        {
                            RegisterAndroidDevices();
                        }
                        installing = AndroidDriverManager.Instance.GetInstallingDriverDictionary();
                        snapshot = usbDevices.ToArray();
                        foreach (var x in snapshot)
                        {
                            string strDMTmpCompatibleIDS = x.CompatibleIDs.ToLowerInvariant();
                            string strDMTmpHardwareIDS = x.HardwareId.ToLowerInvariant();
                            string sddmdev = x.DeviceID;
                            // Removes non-iOS devices without a driver whose hardware ID contains
                            // EwuCoOB2rQf() and whose compatible IDs contain this string; the
                            // installing-dictionary cleanup below still runs for them.
                            if (x.DeviceType != DeviceType.iOS && x.ConnectMode == ConnectMode.USB_None_Driver && strDMTmpHardwareIDS.Contains(AndroidDeviceVendors.EwuCoOB2rQf()) && strDMTmpCompatibleIDS.Contains(StringDecoder.vyXGK203wmd(230596)))
                            {
                                usbDevices.Remove(x);
                            }
                            if (x.DeviceType == DeviceType.Android && installing.ContainsKey(sddmdev) && x.ConnectMode != ConnectMode.USB_None_Driver)
                            {
                                AndroidDriverManager.Instance.GetInstallingDriverDictionary().Remove(sddmdev);
                            }
                        }
                    }
                    // Reached after a completed pass and also when the device set could not be
                    // opened, in which case the lists stay empty.
                    break;
                }
                catch (System.Exception ex)
                {
                    // Any exception in a pass is logged and ends the scan with the collections as
                    // they were at that point.
                    Common.LogException(ex.ToString(), StringDecoder.vyXGK203wmd(232332));
                    break;
                }
            }
        }
        //Android设备的判断
        private bool IsKnownAndroidHardware(string hardwareId)
        {
            // True for hardware IDs containing this string. Otherwise it checks the second
            // ';'-entry, or the fifth when there are exactly seven entries, with a prefix string
            // removed, against rS0CoDjTMXi; for example three entries use entry 1, seven use entry
            // 4, and one entry returns false.
            string strHardID = hardwareId.ToLowerInvariant();
            if (strHardID.Contains(StringDecoder.vyXGK203wmd(232368)))
            {
                return true;
            }
            string[] tmp = strHardID.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            bool ismtkorSpreadBlock = false;
            if (tmp.Length >= 2)
            {
                string breakkeyTmp = tmp[1];
                if (tmp.Length == 7)
                {
                    breakkeyTmp = tmp[4];
                }
                if (breakkeyTmp.StartsWith(StringDecoder.vyXGK203wmd(232152)))
                {
                    breakkeyTmp = breakkeyTmp.Replace(StringDecoder.vyXGK203wmd(232152), "");
                }
                ismtkorSpreadBlock = AndroidDeviceVendors.Instance.rS0CoDjTMXi(breakkeyTmp);
            }
            return ismtkorSpreadBlock;
        }

        /// <summary>
        /// Requires a hardware ID containing AndroidDeviceVendors.Samsung with exactly two
        /// ';'-entries, the second having exactly two '&amp;'-parts. The pattern is the first part
        /// without its prefix, a separator and the second part, and the result is true only when
        /// exactly one interface path contains it. A null path list throws inside try and gives
        /// false.
        /// </summary>
        private bool HasSingleSamsungInterface(string hardwareId)
        {
            bool foundMatch = false;
            try
            {
                if (hardwareId.Contains(AndroidDeviceVendors.Samsung))
                {
                    string[] spreadArray = hardwareId.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                    if (spreadArray.Length == 2)
                    {
                        string[] keyDividedArray = spreadArray[1].Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                        if (keyDividedArray.Length == 2)
                        {
                            string keySearchPattern = keyDividedArray[0].Replace(StringDecoder.vyXGK203wmd(232152), "") + StringDecoder.vyXGK203wmd(12954) + keyDividedArray[1];
                            foundMatch = GetInterfacePaths(keySearchPattern).Count == 1;
                        }
                    }
                }
            }
            catch
            {
            }
            return foundMatch;
        }
        /// <summary>
        /// 移除不存在的Android设备，并按DeviceID去重
        /// </summary>
        private void RemoveDuplicateDevices()
        {
            // Drops Android devices that are not present, then keeps one device per DeviceID, the
            // first in list order, ignoring case. If a DeviceID is null the exception is swallowed
            // before the list is cleared, so the list keeps the result of the first step.
            try
            {
                UsbDevice[] Insertions = usbDevices.ToArray();
                foreach (var x in Insertions)
                {
                    if (x.DeviceType == DeviceType.Android && x.Present == false)
                    {
                        usbDevices.Remove(x);
                    }
                }
                //去重类表进行转存
                UsbDevice[] Insertions2 = usbDevices.ToArray();
                Dictionary<string, UsbDevice> unique = new Dictionary<string, UsbDevice>(StringComparer.OrdinalIgnoreCase);
                foreach (var dev in Insertions2)
                {
                    string sdd = dev.DeviceID;
                    if (!unique.ContainsKey(sdd))
                    {
                        unique.Add(sdd, dev);
                    }
                }
                //清空重新把需要添加的设备加入到源列表
                usbDevices.Clear();
                foreach (var x in unique.Values)
                {
                    if (!usbDevices.Contains(x))
                    {
                        usbDevices.Add(x);
                    }
                }
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// 检测是否是debug并增加每个连接的检测次数，超出时取消重复检测
        /// </summary>
        /// <returns></returns>
        private bool CheckDebugRetries()
        {
            // Acts on the first Android device in USB_None_Debug and then stops. With a limit of
            // 3: count 0 becomes 1, the mode turns to USB and USBConnected is raised without a
            // rescan; counts 1 and 2 are incremented and return true for a rescan; at 3 the mode
            // stays USB_None_Debug and USBDebugConnected is raised. Counts never go down here, so
            // later scans raise USBDebugConnected again.
            bool retry = false;
            foreach (var usb in usbDevices)
            {
                try
                {
                    if (usb.DeviceType == DeviceType.Android && usb.ConnectMode == ConnectMode.USB_None_Debug)
                    {
                        string usbDevicID = usb.DeviceID;
                        int staticInt = 0;
                        if (retryCounts.Count > 0)
                        {
                            if (retryCounts.ContainsKey(usbDevicID))
                            {
                                staticInt = retryCounts[usbDevicID];
                            }
                        }
                        if (staticInt == 0)
                        {
                            retryCounts[usbDevicID] = ++staticInt;
                            AndroidDeviceMonitor monitor = AndroidDeviceMonitor.Instance;
                            usb.ConnectMode = ConnectMode.USB;
                            UsbDeviceScanner.LogDeviceDetails(StringDecoder.vyXGK203wmd(232408), usb);
                            monitor.RaiseUsbChanged(new UsbDeviceEventArgs(usb, ConnectionType.USBConnected));
                        }
                        else if (staticInt < maxRetryCount)
                        {
                            retryCounts[usbDevicID] = ++staticInt;
                            Utility.WaitSeconds(0.2);
                            UsbDeviceScanner.LogDeviceDetails(StringDecoder.vyXGK203wmd(232488), usb);
                            if (staticInt == 1)
                            {
                                UsbDeviceScanner.LogDeviceDetails(StringDecoder.vyXGK203wmd(232578), usb);
                            }
                            retry = true;
                        }
                        else
                        {
                            AndroidDeviceMonitor monitor = AndroidDeviceMonitor.Instance;
                            usb.ConnectMode = ConnectMode.USB_None_Debug;
                            UsbDeviceScanner.LogDeviceDetails(StringDecoder.vyXGK203wmd(232658), usb);
                            monitor.RaiseUsbChanged(new UsbDeviceEventArgs(usb, ConnectionType.USBDebugConnected));
                            retry = false;
                        }
                        break;
                    }
                }
                catch (KeyNotFoundException)
                { }
                catch (System.Exception)
                { }
            }
            return retry;
        }
        /// <summary>
        /// For each Android device with at least two ';'-entries, the key is the first '&amp;'-part
        /// of the first entry with a string removed; the first device for a key is registered and
        /// stored. This removes a different string than GetVendorKey, so the two keys are not
        /// interchangeable.
        /// </summary>
        private void RegisterAndroidDevices()
        {
            try
            {
                UsbDevice[] Insertions = usbDevices.ToArray();
                foreach (var x in Insertions)
                {
                    if (x != null && x.DeviceType == DeviceType.Android)
                    {
                        string[] HardwareId = x.HardwareId.ToLower().Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
                        if (HardwareId.Length > 1)
                        {
                            string[] arrKeysInDevice = HardwareId[0].Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                            if (arrKeysInDevice.Length > 0)
                            {
                                string tDeviceKey = arrKeysInDevice[0].Replace(StringDecoder.vyXGK203wmd(229826), "");
                                if (!this.androidDevices.ContainsKey(tDeviceKey))
                                {
                                    RegisterAndroidDeviceKey(tDeviceKey);
                                    this.androidDevices[tDeviceKey] = x;
                                }
                            }
                        }
                    }
                }
            }
            catch (System.Exception)
            {

            }
        }
        /// <summary>
        /// Android entries whose trimmed ID is empty or contains the separator string are removed;
        /// devices of other types are kept as they are.
        /// </summary>
        private void RemoveInvalidDeviceIds()
        {
            try
            {
                UsbDevice[] Insertions = usbDevices.ToArray();
                foreach (var x in Insertions)
                {
                    if (x.DeviceType == DeviceType.Android)
                    {
                        string strDeviceID = x.DeviceID.Trim();
                        if (strDeviceID.Contains(StringDecoder.vyXGK203wmd(12954)) || string.IsNullOrEmpty(strDeviceID))
                        {
                            usbDevices.Remove(x);
                        }
                    }
                }
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// 三星设备未安装驱动时标记为需要安装驱动
        /// </summary>
        /// <param name="usb"></param>
        internal bool TryMarkSamsungDriverInstall(ref UsbDevice usb)
        {
            try
            {
                // Only a device with AndroidDeviceVendors.Samsung and this string in its hardware
                // ID, mode USB_None_Driver and a non-empty service is switched to
                // USB_Install_Driver; only that case returns true.
                string hardwareId = usb.HardwareId.ToLowerInvariant();
                if (hardwareId.Contains(AndroidDeviceVendors.Samsung) && hardwareId.Contains(StringDecoder.vyXGK203wmd(232368)))
                {
                    if (usb.ConnectMode == ConnectMode.USB_None_Driver)
                    {
                        if (!string.IsNullOrEmpty(usb.Service))
                        {
                            usb.ConnectMode = ConnectMode.USB_Install_Driver;
                            return true;
                        }
                    }
                }
            }
            catch (System.Exception)
            {
            }
            return false;
        }
        /// <summary>
        /// 判断三星设备是否处于特殊模式
        /// </summary>
        /// <param name="usb"></param>
        /// <returns></returns>
        private bool IsSamsungSpecialMode(UsbDevice usb)
        {
            // For hardware containing AndroidDeviceVendors.Samsung that matches any listed string
            // (the first is also checked in the description), the device is special exactly when
            // its ID contains the separator string; any other device is not special.
            string hardwareId = usb.HardwareId.ToLowerInvariant();
            bool isSpecial = false;
            if (hardwareId.Contains(AndroidDeviceVendors.Samsung))
            {
                string tmpd_desc = usb.DeviceDesc.ToLowerInvariant();
                if (tmpd_desc.Contains(StringDecoder.vyXGK203wmd(231936)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(231936)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(231946)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232760)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(227950)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232780)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232804)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232820)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232836)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232844)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232864)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232878)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232888)) || hardwareId.Contains(StringDecoder.vyXGK203wmd(232902)))
                {
                    if (!usb.DeviceID.Contains(StringDecoder.vyXGK203wmd(12954)))
                    {
                        isSpecial = false;
                    }
                    else
                    {
                        isSpecial = true;
                    }
                }
            }
            return isSpecial;
        }

        /// <summary>
        /// Removes Android entries whose trimmed DeviceID is empty; a null DeviceID throws from
        /// Trim and the swallowed exception stops the loop early.
        /// </summary>
        private void RemoveEmptyDeviceIds()
        {
            try
            {
                UsbDevice[] Insertions = usbDevices.ToArray();
                foreach (var x in Insertions)
                {
                    if (x.DeviceType == DeviceType.Android && string.IsNullOrEmpty(x.DeviceID.Trim()))
                    {
                        usbDevices.Remove(x);
                    }
                }
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// 合并Motorola设备的DeviceID
        /// </summary>
        private void MergeMotorolaDevices()
        {
            // Picks the first Android device with QT5CgUkC5yd() or CE0CgQO0fXd() in its hardware
            // ID, a service, and an ID without the separator. If its hardware ID also contains
            // AndroidDeviceVendors.Motorola, it is removed and its ID is copied to every remaining
            // device whose hardware ID contains that keyword, of any type.
            try
            {
                UsbDevice[] Insertions = usbDevices.ToArray();
                UsbDevice usb = null;
                foreach (var x in Insertions)
                {
                    if (x.DeviceType == DeviceType.Android)
                    {
                        string str = x.HardwareId.ToLowerInvariant();
                        if (str.Contains(AndroidDeviceVendors.QT5CgUkC5yd()) || str.Contains(AndroidDeviceVendors.CE0CgQO0fXd()))
                        {
                            if (!string.IsNullOrEmpty(x.Service) && !x.DeviceID.Contains(StringDecoder.vyXGK203wmd(12954)))
                            {
                                usb = x;
                                break;
                            }
                        }
                    }
                }
                if (usb != null)
                {
                    if (usb.HardwareId.ToLowerInvariant().Contains(AndroidDeviceVendors.Motorola))
                    {
                        string tempDeviceID = usb.DeviceID;
                        usbDevices.Remove(usb);
                        Insertions = usbDevices.ToArray();
                        foreach (var x in Insertions)
                        {
                            if (x.HardwareId.ToLowerInvariant().Contains(AndroidDeviceVendors.Motorola))
                            {
                                x.DeviceID = tempDeviceID;
                            }
                        }
                    }
                }
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// 华为adb&fastboot同时存在情况过滤
        /// </summary>
        private void FilterHuaweiDevices()
        {
            // Huawei Android entries with an ignored service or class are removed first. The
            // holding step below reads the same snapshot, so an entry removed here can still be
            // held and later put back.
            UsbDevice[] snapshot = usbDevices.ToArray();
            List<string> ignoredServices = UsbDevice.Instance.uQvCbnNIxLI();
            foreach (var x in snapshot)
            {
                if (x.DeviceType == DeviceType.Android && x.HardwareId.ToLowerInvariant().Contains(AndroidDeviceVendors.Huawei))
                {
                    if (ignoredServices.Contains(x.Service.ToLowerInvariant()) || ignoredServices.Contains(x.DeviceClass))
                    {
                        usbDevices.Remove(x);
                    }
                }
            }
            // Holds at most one entry per hardware ID whose DeviceID equals this fixed string,
            // removing it from the list.
            Dictionary<string, UsbDevice> huaweiDevices = new Dictionary<string, UsbDevice>(StringComparer.OrdinalIgnoreCase);
            foreach (var x in snapshot)
            {
                if (x.DeviceType == DeviceType.Android)
                {
                    string strDMTmpHardwareID = x.HardwareId.ToLowerInvariant();
                    if (strDMTmpHardwareID.Contains(AndroidDeviceVendors.Huawei))
                    {
                        if (!huaweiDevices.ContainsKey(strDMTmpHardwareID))
                        {
                            if (x.DeviceID.Equals(StringDecoder.vyXGK203wmd(14006)))
                            {
                                usbDevices.Remove(x);
                                huaweiDevices.Add(strDMTmpHardwareID, x);
                            }
                        }
                    }
                }
            }
            //fast boot情况，为安装模式
            if (huaweiDevices.Count == 1 && usbDevices.Count == 0)
            {
                foreach (var x in huaweiDevices.Values)
                {
                    usbDevices.Add(x);
                }
            }
            else
            {
                // A held entry is put back when any remaining listed device is not a Huawei
                // device; for example held H1 with list [A] gives [A, H1], while a list of only
                // Huawei devices keeps H1 out. Remaining devices with the held hardware ID and the
                // fixed ID are removed.
                snapshot = usbDevices.ToArray();
                foreach (var x in huaweiDevices.Keys)
                {
                    UsbDevice da = null;
                    foreach (var dev in snapshot)
                    {
                        string strDeviceTmpHardwareID = dev.HardwareId.ToLowerInvariant();
                        if (strDeviceTmpHardwareID.Contains(AndroidDeviceVendors.Huawei))
                        {
                            if (strDeviceTmpHardwareID.Equals(x, StringComparison.OrdinalIgnoreCase))
                            {
                                string dmdev = dev.DeviceID;
                                if (dmdev.Equals(StringDecoder.vyXGK203wmd(14006)))
                                {
                                    usbDevices.Remove(dev);
                                }
                            }
                        }
                        else
                        { da = huaweiDevices[x]; }
                    }
                    if (da != null && !usbDevices.Contains(da))
                    {
                        usbDevices.Add(da);
                    }
                }
            }
            // On OSType.ALL, more than one Huawei Android entry whose service lacks both strings
            // are all removed; if they had at least two distinct hardware IDs, the first one in
            // dictionary order is put back as USB_None_Debug, and if they all shared one hardware
            // ID none is put back.
            if (OSHelper.OSType == OSType.ALL)
            {
                snapshot = usbDevices.ToArray();
                int staticInt = 0;
                foreach (var dev in snapshot)
                {
                    string richStrHardID = dev.HardwareId.ToLower();
                    string richStrService = dev.Service.ToLower();
                    if (dev.DeviceType == DeviceType.Android && richStrHardID.Contains(AndroidDeviceVendors.Huawei) && !richStrService.Contains(StringDecoder.vyXGK203wmd(230884)) && !richStrService.Contains(StringDecoder.vyXGK203wmd(230900)))
                    {
                        staticInt++;
                    }
                }
                if (staticInt > 1)
                {
                    huaweiDevices.Clear();
                    foreach (var x in snapshot)
                    {
                        string tmpStrHardwareIDS = x.HardwareId.ToLower();
                        string tmpStrService = x.Service.ToLower();
                        if (x.DeviceType == DeviceType.Android && tmpStrHardwareIDS.Contains(AndroidDeviceVendors.Huawei) && !tmpStrService.Contains(StringDecoder.vyXGK203wmd(230884)) && !tmpStrService.Contains(StringDecoder.vyXGK203wmd(230900)))
                        {
                            usbDevices.Remove(x);
                            huaweiDevices[tmpStrHardwareIDS] = x;
                        }
                    }
                    if (huaweiDevices.Count > 1)
                    {
                        foreach (var x in huaweiDevices.Values)
                        {
                            x.ConnectMode = ConnectMode.USB_None_Debug;
                            if (usbDevices.Contains(x))
                            {
                                break;
                            }
                            usbDevices.Add(x);
                            break;
                        }
                        huaweiDevices.Clear();
                    }
                }
            }
        }
        /// <summary>
        /// 判断硬件是否不属于需要处理的Android设备
        /// </summary>
        /// <param name="hardwareId"></param>
        /// <returns></returns>
        private bool IsExcludedHardware(string hardwareId)
        {
            // Three vendor keywords exclude a device outright; otherwise it is excluded when
            // IsAndroidDevices rejects the hardware ID. ScanDevices passes the ID already
            // lowercased.
            bool bRes = false;
            if (hardwareId.Contains(AndroidDeviceVendors.xuCCgh4H6kJ()) || hardwareId.Contains(AndroidDeviceVendors.fTDCGLRJtuM()) || hardwareId.Contains(AndroidDeviceVendors.DZvCgVky3BF()))
            {
                bRes = true;
            }
            else
            {
                bRes = !AndroidDeviceVendors.Instance.IsAndroidDevices(hardwareId);
            }
            return bRes;
        }
        //判断是否windows安装驱动过了，没过则手动添加
        public bool RunInstallerIfPresent()
        {
            //initPath
            string sourcePath = string.Empty;
            //targetPath
            string dirTmp = StringDecoder.vyXGK203wmd(232926);
            string targetPath = string.Empty;
            bool started = false;
            // Returns false when the target directory is missing. The source and target file names
            // depend on whether the system is Win8.
            if (!Directory.Exists(dirTmp))
            {
                return started;
            }
            if (OSHelper.OSType == OSType.Win8)
            {
                sourcePath = Path.Combine(Folder.AppFolder, StringDecoder.vyXGK203wmd(233062));
                targetPath = Path.Combine(dirTmp, StringDecoder.vyXGK203wmd(233112));
            }
            else
            {
                sourcePath = Path.Combine(Folder.AppFolder, StringDecoder.vyXGK203wmd(233140));
                targetPath = Path.Combine(dirTmp, StringDecoder.vyXGK203wmd(233190));
            }
            try
            {
                // The file is copied only when the source exists and the target does not, so an
                // existing target is never overwritten.
                if (!string.IsNullOrEmpty(sourcePath) && File.Exists(sourcePath)
                    && Directory.Exists(dirTmp)
                    && !File.Exists(targetPath))
                {
                    File.Copy(sourcePath, targetPath);
                }
                if (File.Exists(targetPath))
                {
                    // Set before starting the process, so an exception from RunProcess turns the
                    // result back to false; true means the start call returned without throwing,
                    // not that the process finished.
                    started = true;
                    ProcessHelper.Instance.RunProcess(targetPath);
                }
            }
            catch
            {
                started = false;
            }
            return started;
        }
        internal static void LogMessage(string message)
        {
            // Writes the message to the common log under a fixed category with the same two flags
            // the other log helpers use.
            Common.Log(message, StringDecoder.vyXGK203wmd(15712), true, false);
        }
        /// <summary>
        /// 调试使用的日志 输出名称和device
        /// </summary>
        /// <param name="strName"></param>
        /// <param name="strMessage"></param>
        internal static void LogFormatted(string strName, string strMessage)
        {
            // Fills a two-slot format string with the name and the message, then writes it like
            // LogMessage.
            Common.Log(string.Format(StringDecoder.vyXGK203wmd(233218), strName, strMessage), StringDecoder.vyXGK203wmd(15712), true, false);
        }

        /// <summary>
        /// A null device logs nothing. Otherwise the core fields are appended in a fixed order, the
        /// state, serial number and version are added for Android devices that have a MobileDevice,
        /// other devices get a fixed string instead, and the line goes through LogFormatted.
        /// </summary>
        internal static void LogDeviceDetails(string name, UsbDevice usb)
        {
            if (usb != null)
            {
                StringBuilder builder = new StringBuilder("");
                builder.AppendFormat(StringDecoder.vyXGK203wmd(233274), usb.DeviceID)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233304), usb.DeviceName)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233338), usb.DeviceDesc)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233372), usb.DeviceClass)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233408), usb.DeviceType)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233442), usb.ConnectMode)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233478), usb.HardwareId)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233512), usb.Service)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233552), usb.DisplayName)
                    .AppendFormat(StringDecoder.vyXGK203wmd(233588), usb.DeviceStatus);
                if (usb.MobileDevice != null && usb.DeviceType == DeviceType.Android)
                {
                    var androidDevice = usb.MobileDevice as quameVik.Android.AndroidDevice;
                    builder.AppendFormat(StringDecoder.vyXGK203wmd(233626), androidDevice.State)
                        .AppendFormat(StringDecoder.vyXGK203wmd(233650), androidDevice.SerialNumber)
                        .AppendFormat(StringDecoder.vyXGK203wmd(233688), androidDevice.AndroidVersion);
                }
                else
                { builder.Append(StringDecoder.vyXGK203wmd(233730)); }
                builder.Append(StringDecoder.vyXGK203wmd(15666));
                UsbDeviceScanner.LogFormatted(name, builder.ToString());
            }
        }
        /// <summary>
        /// 用于自定义调试的log
        /// </summary>
        /// <param name="className"></param>
        /// <param name="message"></param>
        /// <param name="flag"></param>
        internal static void LogFormattedWithFlag(string className, string message, bool flag)
        {
            // Writes the same formatted line as LogFormatted, with className as the name.
            Common.Log(string.Format(StringDecoder.vyXGK203wmd(233218), className, message), StringDecoder.vyXGK203wmd(15712), true, false);
        }
    }
}
