using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Helpers every part calls: logging to files, number and hex parsing, DES, MD5, machine and
    /// version facts, starting processes, and the notice a second copy of the program sends to the first.
    /// </summary>
    public static class Common
    {
        public const string DATE_TIME_FORMAT2 = "yyyy-MM-dd HH:mm:ss.fff";
        public const string DATE_TIME_FORMAT5 = "0.000";

        /// <summary>The default DES key and IV of AES.EncryptToHexString/DecryptFromHexString.</summary>
        public static readonly byte[] RgbKey = Encoding.ASCII.GetBytes("RgbKey00");

        private static readonly object _logLock = new object();

        #region logging
        /// <summary>Appends a line to a file, creating its folder; failures are swallowed.</summary>
        public static void CallWriteLog(string filePath, string msg)
        {
            try
            {
                lock (_logLock)
                {
                    Folder.CheckFolder(Path.GetDirectoryName(filePath));
                    File.AppendAllText(filePath, msg.EndsWith("\n") ? msg : msg + Environment.NewLine, Encoding.UTF8);
                }
            }
            catch (Exception) { }
        }

        /// <summary>args[0] is the file, args[1] the line.</summary>
        public static void CallWriteLog(string[] args)
        {
            if (args != null && args.Length >= 2)
                CallWriteLog(args[0], args[1]);
        }

        /// <summary>Writes msg to fileName in folder (the log folder when empty).</summary>
        public static void Log(string msg, string fileName, bool appendLine, string folder)
        {
            if (string.IsNullOrEmpty(folder))
                folder = Folder.LogFolder;
            if (string.IsNullOrEmpty(fileName))
                fileName = DateTime.Now.ToString("yyyyMMdd") + ".log";
            string path = Path.Combine(folder, fileName);
            if (appendLine)
            {
                CallWriteLog(path, msg);
            }
            else
            {
                try { lock (_logLock) { File.AppendAllText(path, msg, Encoding.UTF8); } }
                catch (Exception) { }
            }
        }

        /// <summary>Writes msg to fileName in the log folder, stamped with the time when withTime is set.</summary>
        public static void Log(string msg, string fileName, bool appendLine, bool withTime)
        {
            if (withTime)
                msg = string.Format("[{0}] {1}", DateTime.Now.ToString(DATE_TIME_FORMAT2), msg);
            Log(msg, fileName, appendLine, Folder.LogFolder);
        }

        public static void Log(string msg)
        {
            Log(msg, null, true, true);
        }

        public static void LogException(string msg, string funcTitle = "")
        {
            string line = string.Format("[{0}] {1}{2}{3}", DateTime.Now.ToString(DATE_TIME_FORMAT2), funcTitle, string.IsNullOrEmpty(funcTitle) ? "" : ": ", msg);
            CallWriteLog(Path.Combine(Folder.ExceptionFolder, DateTime.Now.ToString("yyyyMMdd") + ".log"), line);
        }

        public static void LogException(Exception ex, string funcTitle = "")
        {
            LogException(ex == null ? "" : ex.ToString(), funcTitle);
        }

        /// <summary>Marks the end of the program's run in the log.</summary>
        public static void LogExit()
        {
            Log("exit", null, true, true);
        }
        #endregion

        #region numbers and hex
        public static int GetInteger(object value)
        {
            return (int)GetLong(value);
        }

        public static long GetLong(object value)
        {
            if (value == null)
                return 0;
            string str = value.ToString().Trim();
            long result;
            if (long.TryParse(str, out result))
                return result;
            double d;
            if (double.TryParse(str, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out d))
                return (long)d;
            return 0;
        }

        public static double GetDigit(object value)
        {
            if (value == null)
                return 0;
            double d;
            if (double.TryParse(value.ToString().Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out d))
                return d;
            return 0;
        }

        public static long GetIntPtrValue(IntPtr ptr)
        {
            return ptr.ToInt64();
        }

        public static string ToHexString(byte[] data)
        {
            if (data == null)
                return string.Empty;
            StringBuilder sb = new StringBuilder(data.Length * 2);
            foreach (byte b in data)
                sb.Append(b.ToString("X2"));
            return sb.ToString();
        }

        public static byte[] FromHexString(string hex)
        {
            if (string.IsNullOrEmpty(hex))
                return new byte[0];
            hex = hex.Trim();
            byte[] result = new byte[hex.Length / 2];
            for (int i = 0; i < result.Length; i++)
                result[i] = Convert.ToByte(hex.Substring(i * 2, 2), 16);
            return result;
        }
        #endregion

        #region crypto
        public static byte[] EncryptDES(byte[] data, byte[] key, byte[] iv, CipherMode mode = CipherMode.CBC, PaddingMode padding = PaddingMode.PKCS7)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                des.Mode = mode;
                des.Padding = padding;
                using (ICryptoTransform t = des.CreateEncryptor(Fit(key), Fit(iv)))
                    return t.TransformFinalBlock(data, 0, data.Length);
            }
        }

        public static byte[] DecryptDES(byte[] data, byte[] key, byte[] iv, CipherMode mode = CipherMode.CBC, PaddingMode padding = PaddingMode.PKCS7)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                des.Mode = mode;
                des.Padding = padding;
                using (ICryptoTransform t = des.CreateDecryptor(Fit(key), Fit(iv)))
                    return t.TransformFinalBlock(data, 0, data.Length);
            }
        }

        /// <summary>DES of the UTF-8 text, as hex.</summary>
        public static string EncryptDES(string value, string key, string iv)
        {
            if (string.IsNullOrEmpty(value))
                return string.Empty;
            return ToHexString(EncryptDES(Encoding.UTF8.GetBytes(value), Encoding.UTF8.GetBytes(key ?? ""), Encoding.UTF8.GetBytes(iv ?? "")));
        }

        /// <summary>Reverses EncryptDES(string...); with catchError, text that does not decrypt gives "".</summary>
        public static string DecryptDES(string value, string key, string iv, bool catchError)
        {
            if (string.IsNullOrEmpty(value))
                return string.Empty;
            try
            {
                return Encoding.UTF8.GetString(DecryptDES(FromHexString(value), Encoding.UTF8.GetBytes(key ?? ""), Encoding.UTF8.GetBytes(iv ?? "")));
            }
            catch (Exception)
            {
                if (catchError)
                    return string.Empty;
                throw;
            }
        }

        private static byte[] Fit(byte[] key)
        {
            byte[] result = new byte[8];
            if (key != null)
                Array.Copy(key, result, Math.Min(8, key.Length));
            return result;
        }

        public static string GetMd5Hex(string value)
        {
            using (MD5 md5 = MD5.Create())
                return ToHexString(md5.ComputeHash(Encoding.UTF8.GetBytes(value ?? ""))).ToLowerInvariant();
        }
        #endregion

        #region machine and version
        public static bool IsX64 { get { return IntPtr.Size == 8; } }

        public static bool IsOS_Of_64Bit()
        {
            return Environment.Is64BitOperatingSystem;
        }

        public static string GetComputerName()
        {
            return quameVik.Android.AirSetting.DeviceName;
        }

        public static string GetOsType()
        {
            return Environment.OSVersion.Platform == PlatformID.Win32NT ? "windows" : Environment.OSVersion.Platform.ToString().ToLowerInvariant();
        }

        /// <summary>The first IPv4 address of this machine that is not the loopback.</summary>
        public static string GetIPAddress()
        {
            try
            {
                foreach (IPAddress ip in Dns.GetHostAddresses(Dns.GetHostName()))
                {
                    if (ip.AddressFamily == AddressFamily.InterNetwork && !IPAddress.IsLoopback(ip))
                        return ip.ToString();
                }
            }
            catch (Exception) { }
            return "127.0.0.1";
        }

        public static string GetMacAddress()
        {
            try
            {
                foreach (NetworkInterface ni in NetworkInterface.GetAllNetworkInterfaces())
                {
                    if (ni.NetworkInterfaceType == NetworkInterfaceType.Loopback || ni.OperationalStatus != OperationalStatus.Up)
                        continue;
                    byte[] mac = ni.GetPhysicalAddress().GetAddressBytes();
                    if (mac.Length == 6)
                        return string.Join(":", mac.Select(b => b.ToString("X2")));
                }
            }
            catch (Exception) { }
            return string.Empty;
        }

        /// <summary>The version of the running program, "a.b.c.d".</summary>
        public static string GetSoftVersion()
        {
            Assembly asm = Assembly.GetEntryAssembly() ?? typeof(Common).Assembly;
            return asm.GetName().Version.ToString();
        }

        public static int GetSoftVersionInt()
        {
            return GetVersionNumberFour(GetSoftVersion());
        }

        /// <summary>"a.b.c.d" as the number a*1000000 + b*10000 + c*100 + d.</summary>
        public static int GetVersionNumberFour(string version)
        {
            string[] parts = (version ?? "").Split('.');
            int result = 0;
            int[] weights = { 1000000, 10000, 100, 1 };
            for (int i = 0; i < 4 && i < parts.Length; i++)
                result += GetInteger(parts[i]) * weights[i];
            return result;
        }

        /// <summary>The distribution channel, from the [Setting] ChannelID key of the config file; "0" when absent.</summary>
        public static string GetChannelID()
        {
            string id = IniClass.GetIniSectionKey("Setting", "ChannelID", Folder.ConfigIniFile, 0);
            return string.IsNullOrEmpty(id) ? "0" : id;
        }

        public static Version GetFileVersion(string path)
        {
            try
            {
                if (File.Exists(path))
                {
                    FileVersionInfo info = FileVersionInfo.GetVersionInfo(path);
                    return new Version(info.FileMajorPart, info.FileMinorPart, info.FileBuildPart, info.FilePrivatePart);
                }
            }
            catch (Exception) { }
            return new Version(0, 0, 0, 0);
        }

        /// <summary>The install folder of the phone vendor's media program, from the [Setting] iTunesInstallPath key of the config file; "" when absent.</summary>
        public static string GetiTunesInstallPath()
        {
            return IniClass.GetIniSectionKey("Setting", "iTunesInstallPath", Folder.ConfigIniFile, 0);
        }
        #endregion

        #region files and processes
        /// <summary>Writes the text to the file, creating its folder.</summary>
        public static void Serialize(string path, string content)
        {
            Folder.CheckFolder(Path.GetDirectoryName(path));
            File.WriteAllText(path, content ?? string.Empty, Encoding.UTF8);
        }

        /// <summary>Shows the folder, or the folder of the file, in the desktop's file manager.</summary>
        public static void OpenExplorer(string path)
        {
            try
            {
                if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                    Process.Start("explorer.exe", File.Exists(path) ? "/select,\"" + path + "\"" : "\"" + path + "\"");
                else
                    Process.Start("xdg-open", "\"" + (File.Exists(path) ? Path.GetDirectoryName(path) : path) + "\"");
            }
            catch (Exception ex)
            {
                LogException(ex, "OpenExplorer");
            }
        }

        public static Process ProcessStart(string fileName, string[] args)
        {
            try
            {
                return Process.Start(new ProcessStartInfo(fileName, string.Join(" ", (args ?? new string[0]).Select(a => a.Contains(" ") ? "\"" + a + "\"" : a))) { UseShellExecute = false });
            }
            catch (Exception ex)
            {
                LogException(ex, "ProcessStart");
                return null;
            }
        }

        /// <summary>Runs the program with the arguments, waits for it, and returns what it printed.</summary>
        public static string ProcessStartUntilFinish(string fileName, bool showWindow, string[] args)
        {
            try
            {
                ProcessStartInfo info = new ProcessStartInfo(fileName, string.Join(" ", (args ?? new string[0]).Select(a => a.Contains(" ") ? "\"" + a + "\"" : a)));
                info.UseShellExecute = false;
                info.CreateNoWindow = !showWindow;
                info.RedirectStandardOutput = true;
                using (Process p = Process.Start(info))
                {
                    string output = p.StandardOutput.ReadToEnd();
                    p.WaitForExit();
                    return output;
                }
            }
            catch (Exception ex)
            {
                LogException(ex, "ProcessStartUntilFinish");
                return string.Empty;
            }
        }
        #endregion

        #region messages to another window
        private const int WM_COPYDATA = 0x004A;

        [StructLayout(LayoutKind.Sequential)]
        private struct COPYDATASTRUCT
        {
            public IntPtr dwData;
            public int cbData;
            public IntPtr lpData;
        }

        [DllImport("user32.dll", CharSet = CharSet.Unicode)]
        private static extern IntPtr FindWindow(string lpClassName, string lpWindowName);

        [DllImport("user32.dll")]
        private static extern IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, ref COPYDATASTRUCT lParam);

        /// <summary>
        /// Sends the text to the window with that title (WM_COPYDATA); the sender is hWnd (may be null).
        /// A second copy of the program uses it to wake the first. Returns false when no such window
        /// is found. Where the platform has no window messages, the text is left for the window's
        /// ListenMessage instead.
        /// </summary>
        public static bool DoSendMessage(object hWnd, string windowName, string message)
        {
            try
            {
                if (Environment.OSVersion.Platform != PlatformID.Win32NT)
                {
                    File.WriteAllText(MessageDropFile(windowName), message ?? string.Empty);
                    return true;
                }
                IntPtr target = FindWindow(null, windowName);
                if (target == IntPtr.Zero)
                    return false;
                byte[] data = Encoding.Unicode.GetBytes((message ?? string.Empty) + "\0");
                IntPtr buffer = Marshal.AllocHGlobal(data.Length);
                try
                {
                    Marshal.Copy(data, 0, buffer, data.Length);
                    COPYDATASTRUCT cds = new COPYDATASTRUCT { dwData = IntPtr.Zero, cbData = data.Length, lpData = buffer };
                    IntPtr sender = hWnd is IntPtr ? (IntPtr)hWnd : IntPtr.Zero;
                    SendMessage(target, WM_COPYDATA, sender, ref cds);
                    return true;
                }
                finally
                {
                    Marshal.FreeHGlobal(buffer);
                }
            }
            catch (Exception ex)
            {
                LogException(ex.Message, "DoSendMessage");
                return false;
            }
        }

        /// <summary>
        /// Where a text for the window of that title waits on a platform without window messages:
        /// a file named after the title and this program's path, as the instance lock is.
        /// </summary>
        private static string MessageDropFile(string windowName)
        {
            Assembly entry = Assembly.GetEntryAssembly();
            string app = entry == null ? string.Empty : entry.Location;
            return Path.Combine(Path.GetTempPath(), windowName + "_" + ((uint)app.ToLowerInvariant().GetHashCode()).ToString("x") + ".msg");
        }

        /// <summary>
        /// Hands each text DoSendMessage leaves for the window of that title to onMessage (on a
        /// worker thread) until the returned watcher is disposed; null on Windows, where the
        /// window's WM_COPYDATA brings the text.
        /// </summary>
        public static IDisposable ListenMessage(string windowName, Action<string> onMessage)
        {
            if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                return null;
            string file = MessageDropFile(windowName);
            FileSystemWatcher watcher = new FileSystemWatcher(Path.GetDirectoryName(file), Path.GetFileName(file));
            FileSystemEventHandler handler = (s, e) =>
            {
                string text;
                try
                {
                    // The file stays: each later text rewrites it, and every window listening sees it.
                    text = File.ReadAllText(file);
                }
                catch (IOException)
                {
                    return;
                }
                onMessage(text);
            };
            watcher.Created += handler;
            watcher.Changed += handler;
            watcher.EnableRaisingEvents = true;
            return watcher;
        }
        #endregion
    }
}
