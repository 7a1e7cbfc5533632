using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// This PC's input seen by the screen-sharing window: the clipboard listener of a window, and
    /// the mouse position, polled and raised while it moves.
    /// </summary>
    public static class InputSender
    {
        [DllImport("user32.dll", EntryPoint = "AddClipboardFormatListener", SetLastError = true)]
        private static extern bool AddClipboardFormatListenerNative(IntPtr hwnd);

        [DllImport("user32.dll", EntryPoint = "RemoveClipboardFormatListener", SetLastError = true)]
        private static extern bool RemoveClipboardFormatListenerNative(IntPtr hwnd);

        private static Timer s_MouseTimer;
        private static Point s_LastPosition;

        public static bool AddClipboardFormatListener(IntPtr hwnd)
        {
            try { return AddClipboardFormatListenerNative(hwnd); }
            catch (Exception) { return false; }
        }

        public static bool RemoveClipboardFormatListener(IntPtr hwnd)
        {
            try { return RemoveClipboardFormatListenerNative(hwnd); }
            catch (Exception) { return false; }
        }

        /// <summary>Calls callback with the cursor position each time it moves.</summary>
        public static void StartTrackMouse(MouseEventHandler callback)
        {
            if (s_MouseTimer != null)
                s_MouseTimer.Dispose();
            s_MouseTimer = new Timer { Interval = 30 };
            s_MouseTimer.Tick += (sender, e) =>
            {
                Point position = Cursor.Position;
                if (position == s_LastPosition)
                    return;
                s_LastPosition = position;
                callback(null, new MouseEventArgs(Control.MouseButtons, 0, position.X, position.Y, 0));
            };
            s_MouseTimer.Start();
        }
    }
}
