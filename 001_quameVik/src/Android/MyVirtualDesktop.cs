/*
 * Wraps a native virtual-display library and a pixel pipe behind static members. The static
 * constructor registers a logging callback with the native library and selects a device search
 * mode. Plugin then installs the driver through devcon64.exe if needed and attaches a virtual
 * monitor, saving its index in the config INI so later calls can reuse or remove it, while Plugout
 * detaches it and clears the saved index. Separately, StartReading runs a background thread that
 * connects to a named pipe, turns each message into a 32-bit bitmap and raises Callback, and
 * StopReading aborts that thread and closes the pipe. InstallDriver, UninstallDriver, Plugin and
 * Plugout only log and return false on OS builds below 18362.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Pipes;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Principal;
using System.Threading;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public class MyVirtualDesktop
    {
        /// <summary>
        /// Packed with no padding, so each entry is exactly 12 bytes (Width, Height, Fps as 32-bit
        /// values); VD_UpdateModes uses this size to step through its unmanaged buffer.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 1)]
        public struct DisplayMode
        {
            public uint Width;
            public uint Height;
            public uint Fps;
        };
        /// <summary>
        /// Native log callback signature: stdcall with UTF-16 strings, unlike the cdecl imports
        /// below.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Unicode)]
        private delegate void PrintCallback(string printLog, int printLogSize, IntPtr hContent);

        /// <summary>
        /// Keeps the delegate handed to VD_PrintCallback reachable for the life of the process, so
        /// the garbage collector cannot reclaim it while native code may still call through it.
        /// </summary>
        private static PrintCallback printCallback;

        /// <summary>
        /// The single reader thread; StartReading checks it to avoid starting a second one, and
        /// StopReading aborts and clears it.
        /// </summary>
        private static Thread threadVD;
        /// <summary>
        /// Set once the pipe has connected; only StopReading clears it.
        /// </summary>
        private static bool isReading = false;
        /// <summary>
        /// Created and read by VDReading, and closed by VDPipeClose, which runs both in the
        /// reader's finally block and from StopReading on the caller's thread.
        /// </summary>
        private static NamedPipeClientStream namedPipeClient;

        /// <summary>
        /// The bool results use the default marshalling as 4-byte Win32 BOOL values.
        /// </summary>
        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_PrintCallback(PrintCallback p0, IntPtr p1);
        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_SelectDevice(int p0);
        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_CheckDeviceCreated();
        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern int VD_PlugIn();

        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_PlugOut(int p0);
        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_MonitorExists(int p0);

        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_MonitorModesUpdate(int p0, int p1, IntPtr p2);

        [DllImport("libVD.dll", SetLastError = true, CallingConvention = CallingConvention.Cdecl)]
        static extern bool VD_hasDisplays();
        #region Common
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Log(string msg) {
            MyLog.LogFile(msg, "VirtualDisplay");
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void PrintCallback1(string log, int logsize, IntPtr hContent) {
            MyLog.LogFile("vd:" + log.ToString(), "VirtualDisplay");
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool VD_UpdateModes(List<DisplayMode> list, int selectIndex = 0) {
            bool ret = false;
            IntPtr allocHGlobal = IntPtr.Zero;
            try {
                if (list != null && list.Count > 0) {
                    int size = Marshal.SizeOf(typeof(DisplayMode));
                    allocHGlobal = Marshal.AllocHGlobal(size * list.Count);
                    for (int i = 0; i < list.Count; i++) {
                        Marshal.StructureToPtr(list[i], allocHGlobal + size * i, true);
                    }
                    if (VD_MonitorModesUpdate(selectIndex, list.Count, allocHGlobal)) {
                        ret = true;
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "");
            } finally {
                if (allocHGlobal != IntPtr.Zero) {
                    // Freed in finally, so the block is released whether the native call succeeds,
                    // fails or throws; the native side cannot use the pointer after this returns.
                    Marshal.FreeHGlobal(allocHGlobal);
                }
            }
            return ret;
        }
        #endregion

        #region Driver
        public static string VirtualDesktopFolder {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get; [MethodImpl(MethodImplOptions.NoInlining)]
            private set;
        }
        /// <summary>
        /// Chosen by the same two checks as searchMode in the static constructor, so each app kind
        /// gets a matching key and search-mode pair; the key is passed to devcon64.exe for both
        /// install and remove.
        /// </summary>
        public static string VirtualDesktopKey {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                if (Folder.IsAirDroidCast) {
                    return "ADC";
                } else if (Folder.AppType == RunType.AAHelper) {
                    return "AGC";
                } else {
                    return "ANG";
                }
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        static MyVirtualDesktop() {
            try {
                VirtualDesktopFolder = Path.Combine(Folder.AppFolder, "VD");
                // Created before the OS check, but registered with native code only on builds from
                // 18362 when libVD.dll is present in the app folder.
                printCallback = new PrintCallback(PrintCallback1);
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else if (File.Exists(Path.Combine(Folder.AppFolder, "libVD.dll"))) {
                    VD_PrintCallback(printCallback, IntPtr.Zero);
                    // Values 0, 1 and 2 follow the same branch order as VirtualDesktopKey.
                    int searchMode = 0;
                    if (Folder.IsAirDroidCast) {
                        searchMode = 2;
                    } else if (Folder.AppType == RunType.AAHelper) {
                        searchMode = 0;
                    } else {
                        searchMode = 1;
                    }
                    VD_SelectDevice(searchMode);
                }
            } catch (Exception ex) {
                Common.LogException(ex, "VirtualDesktop()");
            }
        }
        /// <summary>
        /// Returns true straight away when the native library reports the device already exists.
        /// Otherwise it runs devcon64.exe install with IDD.inf and VirtualDesktopKey from the VD
        /// folder, and succeeds only if the output contains the OK line. Missing tool or inf files,
        /// other output and exceptions all yield false, and the result is logged in every case.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool InstallDriver() {
            bool ret = false;
            try {
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else if (VD_CheckDeviceCreated()) {
                    ret = true;
                } else {
                    string pcwstrDevcon64 = Path.Combine(VirtualDesktopFolder, "devcon64.exe");
                    string path2 = Path.Combine(VirtualDesktopFolder, "IDD.inf");
                    if (File.Exists(pcwstrDevcon64) && File.Exists(path2)) {
                        string str = Common.ProcessStartUntilFinish(pcwstrDevcon64, false, new string[3] {
                            "install",
                            path2,
                            VirtualDesktopKey
                        });
                        if (str.Contains("Install Device Driver - OK")) {
                            ret = true;
                        }
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "InstallDriver()");
            }
            Log(string.Format("Result:{0}", ret));
            return ret;
        }

        /// <summary>
        /// Mirror of InstallDriver: a device that does not exist counts as already removed, so
        /// repeated calls succeed. Otherwise devcon64.exe remove runs with the same key, and
        /// success is read from its output. Only devcon64.exe has to exist here, not the inf file.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool UninstallDriver() {
            bool ret = false;
            try {
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else if (!VD_CheckDeviceCreated()) {
                    ret = true;
                } else {
                    string pcwstrDevcon64 = Path.Combine(VirtualDesktopFolder, "devcon64.exe");
                    if (File.Exists(pcwstrDevcon64)) {
                        string str = Common.ProcessStartUntilFinish(pcwstrDevcon64, false, new string[2] {
                            "remove",
                            VirtualDesktopKey
                        });
                        if (str.Contains("Remove Device Driver - OK")) {
                            ret = true;
                        }
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "UninstallDriver()");
            }
            Log(string.Format("Result:{0}", ret));
            return ret;
        }

        /// <summary>
        /// Index of the monitor created by Plugin, stored as Software/VDMonitorId in the config INI
        /// so it persists between runs. An absent or empty value reads as -1, and any other text is
        /// parsed by Common.GetInteger.
        /// </summary>
        public static int VirtualScreenIndex {
            [MethodImpl(MethodImplOptions.NoInlining)] get {
                int ret = -1;
                string iniSectionKey = IniClass.GetIniSectionKey("Software", "VDMonitorId", Folder.ConfigIniFile);
                if (!string.IsNullOrEmpty(iniSectionKey)) {
                    ret = Common.GetInteger(iniSectionKey);
                }
                return ret;
            }
            [MethodImpl(MethodImplOptions.NoInlining)] set {
                string value1 = string.Empty;
                // Negative values, such as the -1 that Plugout writes, are stored as an empty
                // string, which the getter reads back as -1.
                if (value >= 0) {
                    value1 = value.ToString();
                }
                IniClass.SetIniSectionKey("Software", "VDMonitorId", value1, Folder.ConfigIniFile);
                Log(string.Format("VirtualScreenIndex:{0}", value1));
            }
        }

        /// <summary>
        /// Defaults to true and returns false only when exactly one screen is reported and either
        /// side is under 1080 pixels: a 1920x1080 screen passes, a 1366x768 one fails. Zero or
        /// several screens, builds below 18362 and exceptions all give true.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool HasDisplays() {
            bool ret = true;
            try {
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else {
                    List<RTCScreen> screens = RTCClient.GetScreensRTC();
                    if (screens.Count == 1) {
                        RTCScreen screen = screens[0];
                        if (screen.Bound.Height < 1080 || screen.Bound.Width < 1080) {
                            ret = false;
                        }
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "HasDisplays()");
            }
            Log(string.Format("Result:{0}", ret));
            return ret;
        }

        /// <summary>
        /// Installs the driver first. It then reuses the saved index if the native side still
        /// reports that monitor, and otherwise plugs in a new one and saves its index. For example,
        /// a saved index 0 whose monitor has gone leads to VD_PlugIn; if that returns 1, the INI
        /// then holds 1. A failed install, a negative plug-in result or an exception returns false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Plugin() {
            bool ret = false;
            try {
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else if (InstallDriver()) {
                    int virtualScreenIndex = VirtualScreenIndex;
                    if (virtualScreenIndex >= 0 && VD_MonitorExists(virtualScreenIndex)) {
                        ret = true;
                    } else {
                        virtualScreenIndex = VD_PlugIn();
                        if (virtualScreenIndex >= 0) {
                            VirtualScreenIndex = virtualScreenIndex;
                            ret = true;
                        }
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "Plugin");
            }
            return ret;
        }

        /// <summary>
        /// Treats a missing saved index, or a monitor the native side no longer reports, as already
        /// unplugged and returns true. Only a successful VD_PlugOut clears the saved index, so
        /// after a failure the next call targets the same monitor again.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Plugout() {
            bool ret = false;
            try {
                if (OSHelper.OSVersion.Build < 18362) {
                    Log(string.Format("This function does not support Windows {0} or greater", OSHelper.OSVersion.ToString()));
                } else {
                    int virtualScreenIndex = VirtualScreenIndex;
                    if (virtualScreenIndex < 0 || !VD_MonitorExists(virtualScreenIndex)) {
                        ret = true;
                    } else {
                        ret = VD_PlugOut(virtualScreenIndex);
                        if (ret) {
                            VirtualScreenIndex = -1;
                        }
                    }
                }
            } catch (Exception ex) {
                Common.LogException(ex, "Plugout");
            }
            return ret;
        }

        #endregion

        #region RDP
        public static bool UseVirtualScreen { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public static string DisplayName { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; } = string.Empty;
        public static int DisplayID { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }
        public static System.Drawing.Rectangle DisplayRect {
            [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] private set;
        } = System.Drawing.Rectangle.Empty;
        public static event EventHandler ScreenChanged;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LoadDisplayRect(bool blnRefresh = false) {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Start(string name, Size size, Action action = null, int ppi = 1, bool hiDPI = false) {

        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Close() {

        }
        #endregion

        #region BITMAP
        /// <summary>
        /// Raised on the reader thread once per accepted frame, so handlers run on that thread.
        /// </summary>
        public static event EventHandler<VirtualArgs> Callback;

        /// <summary>
        /// Reflects the flag set after the pipe connects, not whether the reader thread is still
        /// alive.
        /// </summary>
        public static bool IsReading { [MethodImpl(MethodImplOptions.NoInlining)] get { return isReading; } }
        /// <summary>
        /// Starts at most one reader: while the previous thread is alive, the call returns without
        /// effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void StartReading() {
            if (ThreadMgr.CheckThreadIsAlive(threadVD)) {
                return;
            }
            threadVD = ThreadMgr.Start(new ThreadStart(VDReading));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void StopReading() {
            ThreadMgr.Abort(threadVD);
            // Clearing the field lets the next StartReading create a fresh thread.
            threadVD = null;
            isReading = false;
            VDPipeClose();
        }

        /// <summary>
        /// Closes and disposes the shared client and nulls the field, so a later call finds null
        /// and does nothing. Errors are logged rather than thrown.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void VDPipeClose() {
            try {
                if (namedPipeClient != null) {
                    namedPipeClient.Close();
                    namedPipeClient.Dispose();
                    namedPipeClient = null;
                }
            } catch (Exception e) {
                Common.LogException(e.ToString(), "");
            }
        }

        /// <summary>
        /// Reader thread loop. It connects to the local AnglePipe pipe, blocking in Connect until a
        /// server is available, then reads one message per frame. Each message holds a width and
        /// height as 32-bit integers at offsets 0 and 4, followed by raw 32-bit pixels. Any
        /// exception ends the loop, and the finally block closes the pipe.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void VDReading() {
            try {
                namedPipeClient = new NamedPipeClientStream(".", "AnglePipe", PipeAccessRights.ReadData | PipeAccessRights.WriteAttributes, PipeOptions.None, TokenImpersonationLevel.None, HandleInheritability.None);
                namedPipeClient.Connect();
                // Set after connecting because the read mode can only be changed on a connected
                // pipe; in message mode each Read returns at most one message.
                namedPipeClient.ReadMode = PipeTransmissionMode.Message;
                isReading = true;
                // Sized for the largest frame accepted in one read: 3840 x 2160 x 4 = 33,177,600
                // pixel bytes plus the 8-byte header.
                byte[] buffer = new byte[3840 * 2160 * 4 + 8];
                while (true) {
                    int bytesRead = namedPipeClient.Read(buffer, 0, buffer.Length);
                    // A zero-byte read while the pipe is disconnected means the server has gone,
                    // which ends the loop.
                    if (bytesRead == 0 && !namedPipeClient.IsConnected) {
                        break;
                    }
                    // Messages too short to hold the header are skipped.
                    if (bytesRead < 8) {
                        continue;
                    }
                    int width = BitConverter.ToInt32(buffer, 0);
                    int height = BitConverter.ToInt32(buffer, 4);
                    // Rejects non-positive sizes and frames whose pixel data is shorter than width
                    // x height x 4; the product is taken as long so large dimensions cannot
                    // overflow. A 1920x1080 frame needs 8,294,400 pixel bytes, so bytesRead must
                    // be at least 8,294,408.
                    if (width <= 0 || height <= 0 || (long)width * height * 4 > bytesRead - 8) {
                        continue;
                    }
                    var pixelFormat = PixelFormat.Format32bppRgb;
                    var bitmap = new Bitmap(width, height, pixelFormat);
                    var memBits = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.ReadWrite, pixelFormat);
                    // Copies all rows in one block into the locked bits, relying on the stride
                    // being width x 4, which holds for 32bpp bitmaps since their rows are already
                    // 4-byte aligned.
                    Marshal.Copy(buffer, 8, memBits.Scan0, width * height * 4);
                    bitmap.UnlockBits(memBits);
                    // The frame goes to the subscribers as the sender; they own the bitmap from here.
                    Callback?.Invoke(bitmap, new VirtualArgs());
                }
            } catch (Exception e) {
                Common.LogException(e.ToString(), "VirtualDesktop.VDReading");
            } finally {
                VDPipeClose();
            }
        }

        #endregion
    }
}
