using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

namespace quameVik.Android
{
    /// <summary>
    /// A phone on USB, reached through adb by its serial number. Shell runs a command on the
    /// phone; properties the phone reports are read through it.
    /// </summary>
    public class AndroidDevice
    {
        private static readonly Dictionary<string, AndroidDevice> s_Devices = new Dictionary<string, AndroidDevice>();

        private string m_Serial;
        private string m_OSVersion;
        private readonly UsbDevice m_Usb;

        /// <summary>The app in the phone's foreground and the folder of its sample data.</summary>
        public class HostInfo
        {
            public string FrontendApp { get; set; }
            public string SampleDirectory { get; set; }
            /// <summary>The folder of the program's own files (device images ...).</summary>
            public string IBMDir { get; set; } = quameVik.CoreFoundation.Folder.AppFolder;
        }

        public AndroidDevice()
        {
            Host = new HostInfo();
        }

        public AndroidDevice(string strSerial) : this()
        {
            m_Serial = strSerial;
        }

        /// <summary>The phone behind a USB device.</summary>
        public AndroidDevice(UsbDevice usb) : this()
        {
            m_Usb = usb;
        }

        /// <summary>The device of this serial number; one object per serial.</summary>
        public static AndroidDevice FromSerial(string strSerial)
        {
            lock (s_Devices)
            {
                AndroidDevice dev;
                if (!s_Devices.TryGetValue(strSerial ?? string.Empty, out dev))
                {
                    dev = new AndroidDevice(strSerial);
                    s_Devices[strSerial ?? string.Empty] = dev;
                }
                return dev;
            }
        }

        public UsbDevice Usb
        {
            get { return m_Usb; }
        }

        public string SerialNumber
        {
            get { return m_Serial; }
            set { m_Serial = value; }
        }

        public string Serial
        {
            get { return m_Serial; }
            set { m_Serial = value; }
        }

        public AndroidDeviceState State { get; set; }

        public HostInfo Host { get; set; }

        /// <summary>Version number of the phone's app.</summary>
        public int Version { get; set; }

        public AndroidDeviceSummary Summary { get; set; }

        /// <summary>The Android release, e.g. "9"; asked of the phone once.</summary>
        public string OSVersion
        {
            get
            {
                if (string.IsNullOrEmpty(m_OSVersion))
                    m_OSVersion = Shell("getprop ro.build.version.release").Trim();
                return m_OSVersion;
            }
            set { m_OSVersion = value; }
        }

        public string AndroidVersion
        {
            get { return OSVersion; }
            set { OSVersion = value; }
        }

        /// <summary>Runs a shell command on the phone (adb -s serial shell) and returns what it printed; empty when adb cannot be run.</summary>
        public string Shell(string strCommand)
        {
            return Shell(strCommand, -1);
        }

        /// <summary>As Shell(command), but stops the command after the given seconds (-1: no limit) and returns what it printed so far.</summary>
        public string Shell(string strCommand, int intTimeoutSeconds)
        {
            return RunAdb((string.IsNullOrEmpty(m_Serial) ? "" : "-s " + m_Serial + " ") + "shell " + strCommand, intTimeoutSeconds) ?? string.Empty;
        }

        /// <summary>Forwards the local TCP port to the phone's port (adb forward); false when adb refused.</summary>
        public bool Forward(int intLocalPort, int intPhonePort)
        {
            string strArgs = (string.IsNullOrEmpty(m_Serial) ? "" : "-s " + m_Serial + " ") + "forward tcp:" + intLocalPort + " tcp:" + intPhonePort;
            return RunAdb(strArgs, 10) != null;
        }

        /// <summary>The serial numbers of the phones adb reaches now (adb devices, state "device").</summary>
        public static List<string> AttachedSerials()
        {
            string strOut = RunAdb("devices", 10) ?? string.Empty;
            return strOut.Split('\n').Select(l => l.Trim().Split('\t')).Where(p => p.Length == 2 && p[1] == "device").Select(p => p[0]).ToList();
        }

        /// <summary>Runs adb with the arguments; what it printed, or null when it failed or could not be run.</summary>
        private static string RunAdb(string strArgs, int intTimeoutSeconds)
        {
            try
            {
                ProcessStartInfo info = new ProcessStartInfo("adb", strArgs);
                info.UseShellExecute = false;
                info.RedirectStandardOutput = true;
                info.RedirectStandardError = true;
                info.CreateNoWindow = true;
                using (Process p = Process.Start(info))
                {
                    System.Threading.Tasks.Task<string> output = p.StandardOutput.ReadToEndAsync();
                    if (!p.WaitForExit(intTimeoutSeconds < 0 ? -1 : intTimeoutSeconds * 1000))
                        p.Kill();
                    return p.HasExited && p.ExitCode != 0 ? null : output.Result;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
