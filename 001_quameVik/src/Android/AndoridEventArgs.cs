/*
 * Defines the event-argument payloads raised around Android and USB devices: connection and state
 * changes, USB device lists, daemon results, install progress, driver transfers and process-kill
 * notices. The classes only hold values set through constructors or setters, and apart from a
 * percentage helper they compute nothing. AndroidDeviceEventArgs is the base for the USB and
 * daemon variants, and its protected fields are filled directly by subclass constructors.
 * CustomerEventArgs is the base for the driver and kill variants and carries an ExceptionStatus
 * and a message. Properties with public setters, such as Cancel and State, let handlers write
 * values back into the shared instance.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using quameVik.CoreFoundation;
using Microsoft.Win32.SafeHandles;
using System.Management;

namespace quameVik.Android
{
    /// <summary>
    /// Pairs a device with a flag saying whether it connected or disconnected; both are fixed at
    /// construction and read-only afterwards.
    /// </summary>
    public   class AndroidConnectEventArgs : EventArgs
    { 
        private AndroidDevice _Device;
        private bool _Connected;

        public AndroidConnectEventArgs(AndroidDevice dev, bool connected)
        {
            _Device = dev;
            _Connected = connected;
        }

        public AndroidDevice Device
        {
            get
            {
                return _Device;
            }
        }

        public bool IsConnected
        {
            get
            {
                return _Connected;
            }
        }

    }//class

    /// <summary>
    /// Describes a USB device event. One constructor supplies the device object and the other only
    /// its name, so the one not given stays null, though DeviceName can still be set later.
    /// </summary>
    public class UsbDeviceEventArgs : EventArgs
    {
        private UsbDevice _Device;
        private ConnectionType _ConnectionType;
        private bool _CancelFlag;
        private string _DeviceName;

        public UsbDeviceEventArgs(UsbDevice dev, ConnectionType type)
        {
            _Device = dev;
            _ConnectionType = type;
        }
        public UsbDeviceEventArgs(string deviceName, ConnectionType type)
        {
            _DeviceName = deviceName;
            _ConnectionType = type;
        }

        public UsbDevice Device
        {
            get
            {
                return _Device;
            }
        }

        public ConnectionType ConnectionType
        {
            get
            {
                return _ConnectionType;
            }
            // The setter is internal, so code in this assembly can change the connection type
            // after the args are built, while outside handlers can only read it.
            internal set
            {
                _ConnectionType = value;
            }
        }
        /// <summary>
        /// Starts false and is writable, so a handler can set it on the shared instance and the
        /// code that raised the event can read it after the handlers run.
        /// </summary>
        public bool Cancel
        {
            get
            {
                return _CancelFlag;
            }

            set
            {
                _CancelFlag = value;
            }
        }

        public string DeviceName
        {
            get
            {
                return _DeviceName;
            }

            set
            {
                _DeviceName = value;
            }
        } 
    }

    /// <summary>
    /// Pairs a device with a state. Unlike AndroidDeviceEventArgs, neither value can be changed
    /// after construction.
    /// </summary>
    public class AndroidStateEventArgs : EventArgs
    {

        private AndroidDevice _Device;
        private AndroidDeviceState _AndroidDeviceState;

        public AndroidStateEventArgs(AndroidDevice dev, AndroidDeviceState state)
        {
            _Device = dev;
            _AndroidDeviceState = state;
        }


        public AndroidDevice Device
        {
            get
            {
                return _Device;
            }
        }


        public AndroidDeviceState State
        {
            get
            {
                return _AndroidDeviceState;
            }
        }
    }

    /// <summary>
    /// Any field that a constructor does not take keeps its default; for example, HardwareId is
    /// null when the args are built from the device alone.
    /// </summary>
    public class AndroidDeviceEventArgs : EventArgs
    {

        protected AndroidDevice _device;
        protected AndroidDeviceState _state;
        protected string _hardwareId;
        /// <summary>
        /// Set only by the constructor that takes a list. AndroidUsbEventArgs stores its list in
        /// its own field, so ListUsbDevices stays null on those objects and their list is read
        /// through UsbDevices.
        /// </summary>
        private List<UsbDevice> _listUsbDevices;

        /// <summary>
        /// This empty internal constructor lets subclasses such as AndroidUsbEventArgs call base()
        /// and then fill in only the fields they need.
        /// </summary>
        internal AndroidDeviceEventArgs() { }
        public AndroidDeviceEventArgs(AndroidDevice device)
        {
            _device = device;
        }

        public AndroidDeviceEventArgs(AndroidDevice device, AndroidDeviceState state, string hardwareId)
        {
            _device = device;
            _state = state;
            _hardwareId = hardwareId;
        }
        
        public AndroidDeviceEventArgs(AndroidDevice device, List<UsbDevice> usbDevices)
        {
            _device = device;
            _listUsbDevices = usbDevices;
        }

        public AndroidDevice Device
        {
            get
            {
                return _device;
            }
        }

        /// <summary>
        /// This is the only writable property in the base class, so the state of an existing
        /// instance can be updated after it is raised.
        /// </summary>
        public AndroidDeviceState State
        {
            get
            {
                return _state;
            }

            set
            {
                _state = value;
            }
        }

        public string HardwareId
        {
            get
            {
                return _hardwareId;
            }
        }

        public List<UsbDevice> ListUsbDevices
        {
            get
            {
                return _listUsbDevices;
            }
        }
    }


    /// <summary>
    /// Each constructor sets only its own subset: the device list, the iszte flag, the debug flag,
    /// a single device or a state. Everything else stays at its default.
    /// </summary>
    public class AndroidUsbEventArgs : AndroidDeviceEventArgs
    { 
        protected List<UsbDevice> mListUsbDevices;

        public List<UsbDevice> UsbDevices
        {
            get
            {
                return mListUsbDevices;
            }
            set
            {
                mListUsbDevices = value;
            }
        }

        /// <summary>
        /// Starts as a new UsbDevice, so UsbDev is not null unless a constructor or the setter
        /// passes null in.
        /// </summary>
        private UsbDevice _mUsbDev = new UsbDevice();

        public UsbDevice UsbDev
        {
            get { return _mUsbDev; }
            set { _mUsbDev = value; }

        }

        private bool _mIsZTEDevice;

        public bool ZTEDevice
        {
            get { return _mIsZTEDevice; }
            set { _mIsZTEDevice = value; }
        }

        private bool _mHasDebuged;

        public bool HasDebuged
        {
            get { return _mHasDebuged; }
            set { _mHasDebuged = value; }
        }

        public AndroidUsbEventArgs(List<UsbDevice> listUsbDevices) : base()
        { 
            mListUsbDevices = listUsbDevices;
        }

        public AndroidUsbEventArgs(List<UsbDevice> listUsbDevices, bool iszte) : base()
        {
            mListUsbDevices = listUsbDevices;
            _mIsZTEDevice = iszte;
        }

        public AndroidUsbEventArgs(List<UsbDevice> listUsbDevices, AndroidDevice device)
        {
            _device = device;
            mListUsbDevices = listUsbDevices;
        }

        /// <summary>
        /// The ref parameter is only read and its value copied. Later changes to the caller's
        /// variable are not seen here, and setting HasDebuged does not write back to it.
        /// </summary>
        public AndroidUsbEventArgs(List<UsbDevice> listUsbDevices, ref bool hasDebuged)
        {
            _mHasDebuged = hasDebuged;
            mListUsbDevices = listUsbDevices;
        }


        /// <summary>
        /// Only the single device and the state are given, so UsbDevices and Device stay null.
        /// </summary>
        public AndroidUsbEventArgs(UsbDevice usbDev, AndroidDeviceState state)
        {
            _mUsbDev = usbDev;
            _state = state;
        }
         
    }
     

    /// <summary>
    /// Adds an error message and a success flag. The base receives only the device, so State and
    /// HardwareId keep their defaults.
    /// </summary>
    public class AndroidDeviceDaemonEventArgs : AndroidDeviceEventArgs
    {
        public AndroidDeviceDaemonEventArgs(AndroidDevice device, string errMsg, bool flag)
            : base(device)
        {
            this._ErrorMessage = errMsg;
            this._SuccessFlag = flag;
        }

        private string _ErrorMessage;

        public string ErrorMessage
        {
            get { return _ErrorMessage; }
            set { _ErrorMessage = value; }
        }

        private bool _SuccessFlag;

        public bool SuccessFlag
        {
            get { return _SuccessFlag; }
            set { _SuccessFlag = value; }
        }

    }

    public class AndroidDeviceDataEventArgs : EventArgs
    {
         

        internal AndroidDeviceDataEventArgs() { }

        public AndroidDeviceDataEventArgs(InstallState state, string deviceId, string deviceName, string errorMsg)
        {
            this._mInstallingStatus = state;
            this._mDeviceId = deviceId;
            this._mDeviceName = deviceName;
            this._mErrorMsg = errorMsg;
        }

        private InstallState _mInstallingStatus;

        public InstallState InstallingStatus
        {
            get { return _mInstallingStatus; }
            set { _mInstallingStatus = value; }
        }


        /// <summary>
        /// Id and name start as empty strings rather than null, so they are not null even after the
        /// internal constructor; ErrorMsg has no such default and starts null.
        /// </summary>
        private string _mDeviceId = "";

        public string DeviceId
        {
            get { return _mDeviceId; }
            set { _mDeviceId = value; }
        }

        private string _mDeviceName = "";

        public string DeviceName
        {
            get { return _mDeviceName; }
            set { _mDeviceName = value; }
        }


        private string _mErrorMsg;

        public string ErrorMsg
        {
            get { return _mErrorMsg; }
            set { _mErrorMsg = value; }
        }

    }
     

    /// <summary>
    /// Common base carrying an ExceptionStatus and a message; both can be changed after
    /// construction.
    /// </summary>
    public class CustomerEventArgs : EventArgs
    {

        private ExceptionStatus _Status;

        public ExceptionStatus Status
        {
            get { return _Status; }
            set { _Status = value; }
        }
        private string _ErrorMessage;

        public string ErrorMessage
        {
            get { return _ErrorMessage; }
            set { _ErrorMessage = value; }
        }

        public CustomerEventArgs(ExceptionStatus status, string errMsg)
        {
            _Status = status;
            _ErrorMessage = errMsg;
        }
    }

    /// <summary>
    /// Built only from a status and a message. Device, mode, file name and byte counts are filled
    /// in afterwards through the setters.
    /// </summary>
    public class UsbDriverEventArgs : CustomerEventArgs
    {
        private UsbDevice _Device;
        private UsbDriverMode _DriverMode;
        private string _FileName;
        private int _TransferingBytes;
        private int _TotalBytes;
        private int _Percent;
        private MultiThreadDownloadItem _DownloadItem;

        public UsbDriverEventArgs(ExceptionStatus status, string errMsg) : base(status, errMsg)
        {
        }

        /// <summary>Who took care of the driver download and install; null while nobody did.</summary>
        public string Hander { get; set; }

        /// <summary>
        /// Returns 0 when the total is zero or negative, so it never divides by zero. The
        /// multiplication is done in long so byte counts near int.MaxValue do not overflow before
        /// the division; for example, 50 of 200 bytes gives 5000 / 200 = 25, and any fraction is
        /// truncated.
        /// </summary>
        private int GetPercent()
        {
            if (this._TotalBytes <= 0) return 0;
            return (int)((long)this._TransferingBytes * 100 / this._TotalBytes);
        }

        public UsbDevice Device
        {
            get { return _Device; }
            set { _Device = value; }
        }

        public UsbDriverMode DriverMode
        {
            get { return _DriverMode; }
            set { _DriverMode = value; }
        }

        public string FileName
        {
            get { return _FileName; }
            set { _FileName = value; }
        }

        public int TransferingBytes
        {
            get { return _TransferingBytes; }
            set { _TransferingBytes = value; }
        }

        public int TotalBytes
        {
            get { return _TotalBytes; }
            set { _TotalBytes = value; }
        }

        /// <summary>
        /// Stored separately from GetPercent and settable only inside the assembly, so it holds
        /// whatever value was last assigned there rather than a value computed from the byte
        /// counts.
        /// </summary>
        public int Percent
        {
            get { return _Percent; }
            internal set { _Percent = value; }
        }

        public MultiThreadDownloadItem DownloadItem
        {
            get
            {
                return _DownloadItem;
            }
        }
    }
     
    /// <summary>
    /// ADB事件
    /// </summary>
    public class KillADBEventArgs : CustomerEventArgs
    {
        /// <summary>
        /// The constructor does not set it, so it is null until assigned.
        /// </summary>
        private string _ProcessName;

        public KillADBEventArgs(ExceptionStatus status, string errMsg) : base(status, errMsg)
        {
        }

        public string ProcessName
        {
            get { return _ProcessName; }
            set { _ProcessName = value; }
        }
        /// <summary>
        /// Starts false and is writable, so a handler can set it and the code that raised the event
        /// can read the choice back.
        /// </summary>
        private bool _Cancel;


        public bool Cancel
        {
            get { return _Cancel; }
            set { _Cancel = value; }
        }
    }
}
