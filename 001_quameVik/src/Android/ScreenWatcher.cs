/*
 * Declares user32 imports that fetch the foreground, desktop and shell window handles and read a
 * window's rectangle, together with a static flag and an event that publish full-screen state.
 */
using System;
using System.Drawing.Imaging;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using CoreTag;
using NLog;

using gs;
namespace quameVik.Android
{
    public class ScreenWatcher
    {
        /// <summary>
        /// Public and static, so any code can both read and write it.
        /// </summary>
        public static bool SomethingIsFullScreen;
        [DllImport("user32.dll")]
        private static extern IntPtr GetForegroundWindow();
        [DllImport("user32.dll")]
        private static extern IntPtr GetDesktopWindow();
        [DllImport("user32.dll")]
        private static extern IntPtr GetShellWindow();
        [DllImport("user32.dll", SetLastError = true)]
        private static extern int GetWindowRect(IntPtr hWnd, out FullScreenDetector.W32RECT windowRect);
        public static event EventHandler<AirEventArgs> OnFullScreenChange;
        public static void Start()
        {
        }
        private static void CheckFullScreen()
        {
        }
        public static void RefreshFullScreenState()
        {
        }
        public static void ForceFullScreen()
        {
        }
    }
}
