/*
 * Rescales Windows Forms windows and their child controls from one DPI to another, and answers DPI
 * queries about windows, the system and monitors. One shared object, reached through Instance,
 * does the work. GetDPI supplies DPI values, CalcWindowRectNewDpi turns a rectangle into a new one
 * by the ratio newDpi/oldDpi, and UpdateLayoutForm, UpdateControlLayout and the private walkers
 * ProcessChild, ResetControlSize and ResetControlFont apply that geometry and the scaled fonts
 * down the control tree. Handlers on OnControlSizeChanged hear about each control whose font was
 * rescaled. GetDPI reports a real DPI only when a bypassdpi marker file exists and returns 96
 * otherwise, and Log writes only when a debug marker file is present.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Instance hands out one shared object, and its only instance state is the
    /// OnControlSizeChanged delegate, so all code using Instance shares the same handlers.
    /// </summary>
    public class DpiAwareScreen
    {
        /// <summary>
        /// Index passed to GetDeviceCaps to read the horizontal logical pixels per inch; GetDPI
        /// uses it in its last fallback.
        /// </summary>
        public const uint LOGPIXELSX = 88;
        /// <summary>
        /// 96 is the Windows baseline DPI (100% scaling); it is the divisor for every scale factor
        /// here and the value GetDPI returns when it does not or cannot query the system.
        /// </summary>
        public const uint USER_DEFAULT_SCREEN_DPI = 96;
        /// <summary>
        /// Matches the Win32 RECT layout, with right and bottom edges rather than width and height;
        /// DisableRedraw and EnableRedraw copy a Rectangle into it before handing it to unmanaged
        /// code.
        /// </summary>
        private struct RECT
        {
            public int Left;
            public int Top;
            public int Right;
            public int Bottom;
        }
        #region Import DLL
        [DllImport("user32.dll")]
        private static extern uint GetDpiForSystem();

        [DllImport("user32.dll")]
        private static extern uint GetDpiForWindow(IntPtr hWnd);

        [DllImport("user32.dll")]
        private static extern IntPtr GetDC(IntPtr hWnd);

        [DllImport("user32.dll")]
        private static extern IntPtr GetDesktopWindow();

        [DllImport("user32.dll")]
        private static extern bool GetWindowRect(IntPtr hWnd, out RECT rect);

        [DllImport("user32.dll")]
        private static extern IntPtr GetWindowDC(IntPtr hWnd);

        [DllImport("user32.dll")]
        private static extern int ReleaseDC(IntPtr hWnd, IntPtr hDC);

        [DllImport("user32.dll")]
        private static extern bool SetWindowPos(IntPtr hWnd,IntPtr hWndInsertAfter,int X,int Y,int cx,int cy,uint flags);

        [DllImport("user32.dll", SetLastError = false)]
        private static extern IntPtr MonitorFromWindow(IntPtr hwnd, int dwFlags);   //Pass 0 as second parameter for this.

        [DllImport("user32.dll")]
        private static extern bool InvalidateRect(IntPtr hWnd, IntPtr rect, bool bErase);

        [DllImport("user32.dll")]
        private static extern bool ValidateRect(IntPtr hWnd, IntPtr rect);

        [DllImport("gdi32.dll")]
        private static extern int GetDeviceCaps(IntPtr hdc, int nIndex);

        /// <summary>
        /// Returns an HRESULT; SetPerMonitorDPIAware treats 0 (S_OK) as success.
        /// </summary>
        [DllImport("Shcore.dll")]
        private static extern int SetProcessDpiAwareness(int value);

        [DllImport("Shcore.dll", SetLastError = true)]
        private static extern void GetProcessDpiAwareness(IntPtr hProcess, out int awareness);

        /// <summary>
        /// A dType of 0 requests the monitor's effective DPI.
        /// </summary>
        [DllImport("Shcore.dll", SetLastError = false)]
        private static extern int GetDpiForMonitor(IntPtr hMonitor, int dType, out uint dpiX, out uint dpiY);
        #endregion

        /// <summary>
        /// This is a public delegate field rather than an event; ResetControlSize invokes it with
        /// the scaled control as sender, after that control's font has been rescaled.
        /// </summary>
        public EventHandler<DpiSizeArgs> OnControlSizeChanged;
        public static uint StartDPI = USER_DEFAULT_SCREEN_DPI;
        #region Singleton
        public static DpiAwareScreen Instance
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return lazy_ins.Value;
            }
        }
        /// <summary>
        /// Lazy uses its default thread-safe mode, so concurrent first reads of Instance still
        /// create just one object.
        /// </summary>
        private static readonly Lazy<DpiAwareScreen> lazy_ins = new Lazy<DpiAwareScreen>(() => new DpiAwareScreen());
        #endregion

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void GetAllScreen(IntPtr hWnd) {
            StringBuilder sb = new StringBuilder();
            // Both values come through GetDPI, so without the bypassdpi marker both are logged as
            // 96.
            uint dpihwnd = GetDPI(hWnd);
            uint dpi = GetDPI(IntPtr.Zero);
            sb.AppendFormat("Handle DPI: {0}  Default DPI: {1}", dpihwnd, dpi).AppendLine();
            var srn = Screen.AllScreens;
            foreach (var var_s in srn)
            {
                sb.AppendFormat("Screen prmary: {0}  devName: {1}  Left: {2}  Top: {3}  Right: {4}  Bottom: {5}  Width: {6}  Height: {7}", 
                    var_s.Primary,
                    var_s.DeviceName, 
                    var_s.Bounds.Left,
                    var_s.Bounds.Top,
                    var_s.Bounds.Right,
                    var_s.Bounds.Bottom,
                    var_s.Bounds.Width,
                    var_s.Bounds.Height);
            }
            Log(sb.ToString());
            
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public Rectangle GetCurrentScreen(Point curr_point) {
            var srn = Screen.AllScreens;
            foreach (var var_s in srn)
            {
                if (var_s.Bounds.Contains(curr_point))
                {
                    string sMsg = string.Format("screen devName: {0}  Left: {1}  Top: {2}  Right: {3}  Bottom: {4}  Width: {5}  Height: {6}  point x:{7}  y:{8}",
                        var_s.DeviceName,
                        var_s.Bounds.Left,
                        var_s.Bounds.Top,
                        var_s.Bounds.Right,
                        var_s.Bounds.Bottom,
                        var_s.Bounds.Width,
                        var_s.Bounds.Height,
                        curr_point.X, curr_point.Y);
                    Log(sMsg);
                    return var_s.Bounds;
                }
            }
            //return default screen
            return Screen.AllScreens[0].Bounds;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void Log(string msg) {
            DateTime dt = DateTime.Now;
            string file_name = string.Format("{0}.log", dt.ToString("yyyy-MM-dd"));
            string dt_str = string.Format("[{0}]:{1}", dt.ToString("hh:mm:ss"), msg);
            file_name = Path.Combine(quameVik.CoreFoundation.Folder.LogFolder, file_name);
            // Logging is on only if any of six marker files exists in the app folder or in
            // DocumentFolderEx; if checking for them throws, the flag stays false and nothing is
            // written.
            bool exeFlag = false;
            try
            {
                exeFlag = File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "isdebug")) ||
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.DocumentFolderEx, "isdebug")) ||
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "NORVANIXDebug")) ||
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.DocumentFolderEx, "NORVANIXDebug")) ||
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.DocumentFolderEx, "debug")) ||
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "debug"));
            }
            catch { }
            if (exeFlag)
                quameVik.CoreFoundation.Common.CallWriteLog(new string[] { file_name, dt_str });
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private int GetNewSize(int a, double b) {
            return (int)((a * b) + 0.5);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public Rectangle CalcWindowRectNewDpi(Rectangle oldRect, uint oldDpi, uint newDpi)
        {
            // A zero DPI on either side stands for the current system DPI as GetDPI reports it.
            if (oldDpi == 0)
                oldDpi = GetDPI(IntPtr.Zero);
            if (newDpi == 0)
                newDpi = GetDPI(IntPtr.Zero);
            int oldDoubleDpi = (int)oldDpi;
            // The 1.0 factor keeps the division in floating point; moving to a lower DPI gives a
            // ratio below 1, for example 144 to 96 gives about 0.667.
            double Ratio = (int)newDpi * 1.0 / oldDoubleDpi;
            int newWidth = GetNewSize(oldRect.Width, Ratio);
            int newHeight = GetNewSize(oldRect.Height, Ratio);
            int newX = GetNewSize(oldRect.X, Ratio);
            int newY = GetNewSize(oldRect.Y, Ratio);
            string sMsg = string.Format("oldDPI:{0}  newDpi:{1} x:{2} y:{3} width:{4} height:{5} --> newX:{6}"
                + " newY:{7}  new_width:{8} new_height:{9}", oldDpi, newDpi, oldRect.X, oldRect.Y, oldRect.Width, oldRect.Height, newX, newY, newWidth, newHeight);
            Log(sMsg);
            return new Rectangle(newX, newY, newWidth, newHeight);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void ResetControlFont(Control ctrl, uint oldDpi, uint newDpi) {
            // Containers, context menus, picture boxes, user controls and forms are logged and
            // returned from before any font change, so their own fonts are never scaled here.
            if (ctrl is System.Windows.Forms.Panel || ctrl is System.Windows.Forms.PictureBox ||
                   ctrl is System.Windows.Forms.TableLayoutPanel || ctrl is System.Windows.Forms.ContextMenuStrip || ctrl is skPictureBox ||
                   ctrl is System.Windows.Forms.Form || ctrl is System.Windows.Forms.UserControl)
            {
                string sMsg = string.Format("recursion skipping set font for ctrl:{0}  left:{1}  top:{2} width:{3} height:{4}", ctrl.Name,
                        ctrl.Left, ctrl.Top, ctrl.Width, ctrl.Height);
                Log(sMsg);
                return;
            }
            int size = 0;
            int tmpSize = 0;
            size = (int)oldDpi;
            tmpSize = (int)newDpi;
            // Any exception from here on is swallowed, so a failure part way leaves the earlier
            // font changes in place and skips the later ones.
            try {
                // Buttons and radio buttons with no text keep their font; for tbButton, either of
                // its two text properties being empty is enough.
                if (ctrl is quameVik.Components.tbButton && ((ctrl as quameVik.Components.tbButton).tbText.IsEmpty() || (ctrl as quameVik.Components.tbButton).Text.IsEmpty()))
                    return;
                if (ctrl is quameVik.Components.tbRadioButton && (ctrl as quameVik.Components.tbRadioButton).Text.IsEmpty())
                    return;
                // The tooltip font of an skButton is scaled whenever a tooltip text is set, even
                // if the button itself then returns below for having no text.
                if (ctrl is skButton)
                {
                    if (!(ctrl as skButton).skToolTip.IsEmpty())
                    {
                        float fSize = (float)(ctrl as skButton).skToolTipFont.Size * tmpSize / size;
                        (ctrl as skButton).skToolTipFont = new System.Drawing.Font(
                            (ctrl as skButton).skToolTipFont.FontFamily, fSize,
                            (ctrl as skButton).skToolTipFont.Style,
                            (ctrl as skButton).skToolTipFont.Unit);
                        (ctrl as skButton).Invalidate();
                    }
                    if ((ctrl as skButton).skText.IsEmpty() || (ctrl as skButton).Text.IsEmpty())
                        return;
                }
                string sMsg = string.Format("name:{0}  font:{1}  Size:{2}  Height:{3}",
                    ctrl.Name, ctrl.Font.Name, ctrl.Font.Size, ctrl.Font.Height);
                Log(sMsg);
                // Example: a 9pt font going from 96 to 144 becomes 9 * 144 / 96 = 13.5pt. Font
                // objects are immutable, so a new one is built that keeps the family, style and
                // unit.
                float fNewSize = (float)ctrl.Font.Size * tmpSize / size;
                ctrl.Font = new System.Drawing.Font(ctrl.Font.FontFamily, fNewSize, ctrl.Font.Style, ctrl.Font.Unit);

                // skLabel also draws with its own skTextFont, so that font gets the same ratio and
                // the label is repainted.
                if (ctrl is skLabel)
                {
                    skLabel tmpLab = ctrl as skLabel;
                    sMsg = string.Format("name:{0}  font:{1}  Size:{2}  Height:{3}",
                        tmpLab.Name, tmpLab.skTextFont.Name, tmpLab.skTextFont.Size, tmpLab.skTextFont.Height);
                    Log(sMsg);
                    fNewSize = (float)tmpLab.skTextFont.Size * tmpSize / size;
                    tmpLab.skTextFont = new System.Drawing.Font(tmpLab.skTextFont.FontFamily, fNewSize, tmpLab.skTextFont.Style, tmpLab.skTextFont.Unit);
                    tmpLab.Invalidate();
                    sMsg = string.Format("name:{0}  font:{1}  Size:{2}  Height:{3}",
                        tmpLab.Name, tmpLab.skTextFont.Name, tmpLab.skTextFont.Size, tmpLab.skTextFont.Height);
                    Log(sMsg);
                }
                if (ctrl is quameVik.Components.tbRadioButton)
                {
                    ctrl.Invalidate();
                }
                sMsg = string.Format("name:{0}  font:{1}  Size:{2}  Height:{3}", ctrl.Name, ctrl.Font.Name, ctrl.Font.Size, ctrl.Font.Height);
                Log(sMsg);
            } catch { }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void ResetControlSize(Control ctrl, uint oldDpi, uint newDpi, bool calcedFont)
        {
            // Reading Handle creates the window handle if it does not exist yet.
            if (ctrl.Handle == IntPtr.Zero) return;
            Point ctrlLoc = ctrl.Location;
            Size ctrlSize = ctrl.Size;
            Rectangle ctrlOldRect = new Rectangle(ctrlLoc, ctrlSize);
            Rectangle ctrlNewRect = CalcWindowRectNewDpi(ctrlOldRect, oldDpi, newDpi);
            string sMsg = string.Format("control oldRect: x:{0} y:{1} width:{2} height:{3} name:{4} visible:{5}", ctrlOldRect.X, ctrlOldRect.Y, ctrlOldRect.Width, ctrlOldRect.Height, ctrl.Name, ctrl.Visible);
            Log(sMsg);
            ctrl.Location = new Point(ctrlNewRect.X, ctrlNewRect.Y);
            ctrl.Size = new Size(ctrlNewRect.Width, ctrlNewRect.Height);
            // ProcessChild calls this only when the DPIs differ; this check still keeps a direct
            // call with equal values from touching fonts or raising the event.
            if (oldDpi != newDpi && calcedFont)
            {
                ResetControlFont(ctrl, oldDpi, newDpi);

                // The args carry both DPIs, so a handler can derive the same ratio used here.
                DpiSizeArgs args = new DpiSizeArgs();
                args.new_dpi = newDpi;
                args.old_dpi = oldDpi;
                OnControlSizeChanged?.Invoke(ctrl, args);

            }
            sMsg = string.Format("control newRect: x:{0} y:{1} width:{2} height:{3} name:{4} new_visible:{5}", ctrlNewRect.X, ctrlNewRect.Y, ctrlNewRect.Width, ctrlNewRect.Height, ctrl.Name, ctrl.Visible);
            Log(sMsg);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public double GetDPIFactor(IntPtr hWnd) {
            uint dpi = GetDPI(hWnd);
            return (dpi * 1.0) / USER_DEFAULT_SCREEN_DPI;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public uint GetDPI(IntPtr hWnd)
        {
            bool ret_flag = false;
            try
            {
                ret_flag = File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "bypassdpi")) || 
                    File.Exists(Path.Combine(quameVik.CoreFoundation.Folder.DocumentFolderEx, "bypassdpi"));
            }
            catch { }
            if (!ret_flag)
                return USER_DEFAULT_SCREEN_DPI;
            try
            {
                ret_flag = true;
                if (!hWnd.Equals(IntPtr.Zero))
                {
                    return GetDpiForWindow(hWnd);
                }
                else
                {
                    return GetDpiForSystem();
                }
            }
            catch {
                ret_flag = false;
            }
            // Reached only when those calls threw, for example when the P/Invoke cannot bind on
            // older Windows that lacks them. GetDC then gives a device context for the handle, or
            // for the whole screen when the handle is zero; its LOGPIXELSX is read and the DC is
            // released before returning.
            if (!ret_flag) {
                try {
                    IntPtr hDC = GetDC(hWnd);
                    if (!hDC.Equals(IntPtr.Zero))
                    {
                        int LogPixelsX = GetDeviceCaps(hDC, (int)DpiAwareScreen.LOGPIXELSX);
                        ReleaseDC(hWnd, hDC);
                        return (uint)LogPixelsX;
                    }
                } catch { }
            }
            // If no DC was obtained or anything threw, the baseline 96 is returned.
            return USER_DEFAULT_SCREEN_DPI;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void PrintControls(Control ctrl, string msg, bool bIsRecur = true) {
            Dictionary<string, Control> dictCtrls = new Dictionary<string, Control>();
            RecursionControls(ctrl, dictCtrls, bIsRecur);
            StringBuilder sb = new StringBuilder(msg);
            sb.AppendLine();
            foreach (Control var_ctrl in dictCtrls.Values)
            {
                sb.AppendFormat("control: Left:{1}  Top:{2}  Width:{3}  Height:{4}  name:{0}  visible:{5}",
                    var_ctrl.Name, var_ctrl.Left, var_ctrl.Top, var_ctrl.Width, var_ctrl.Height, var_ctrl.Visible);
                sb.AppendLine();
                sb.AppendFormat("\t font:{0}  FontSize:{1}  FontStyle:{2}", 
                    var_ctrl.Font.Name, var_ctrl.Font.Size, var_ctrl.Font.Style);
                sb.AppendLine();
            }
            Log(sb.ToString());
        }

        /// <summary>
        /// get all control in the form
        /// </summary>
        /// <param name="ctrl"></param>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void RecursionControls(Control ctrl, Dictionary<string, Control> dictCtrls, bool bIsRecur = true)
        {
            // Controls are keyed by Name, so controls that share a name, including several with an
            // empty Name, appear only once: the first one met in depth-first order.
            if (ctrl == null)
                return;
            // A dictionary created here is local to this call and never reaches the caller, so
            // callers pass one in to get results.
            if (dictCtrls == null)
                dictCtrls = new Dictionary<string, Control>();
            if (!dictCtrls.ContainsKey(ctrl.Name))
                dictCtrls.Add(ctrl.Name, ctrl);
            if (ctrl.Controls.Count > 0)
            {
                foreach (Control var_ctrl in ctrl.Controls)
                {
                    if (!dictCtrls.ContainsKey(var_ctrl.Name))
                        dictCtrls.Add(var_ctrl.Name, var_ctrl);
                    // The recursive call leaves bIsRecur at its default, so once descent starts it
                    // reaches every level; with bIsRecur false, the walk stops at the direct
                    // children.
                    if (var_ctrl.Controls.Count > 0 && bIsRecur)
                    {
                        RecursionControls(var_ctrl, dictCtrls);
                    }
                }
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void ProcessChild(Control ctrl, uint oldDpi, uint newDpi, bool calcedFont) {
            if (oldDpi != newDpi)
            {
                if (ctrl.Controls.Count > 0)
                {
                    foreach (Control var in ctrl.Controls)
                    {
                        ResetControlSize(var, oldDpi, newDpi, calcedFont);
                        if (var.Controls.Count > 0)
                        {
                            ProcessChild(var, oldDpi, newDpi, calcedFont);
                        }
                    }
                }
                else
                {
                    ResetControlSize(ctrl, oldDpi, newDpi, calcedFont);
                }
            }
        }
        /// <summary>
        /// The test is strictly above 96, so 96 or lower counts as not high; IsHDScreen below
        /// instead treats any system DPI other than 96, such as 72, as HD.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool IsHighDPI(IntPtr handle)
        {
            return GetDPI(handle) > USER_DEFAULT_SCREEN_DPI;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool IsHDScreen() {
            return GetDPI(IntPtr.Zero) != USER_DEFAULT_SCREEN_DPI;
        }

        /// <summary>
        /// Picks the monitor from the process main window and returns that monitor's horizontal
        /// effective DPI over 96, so 192 gives 2.0; dpiY is only reported through its out
        /// parameter. Unlike GetDPI, this ignores the bypassdpi marker.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public double GetCurrentDpiScaleFactor(out uint dpiX, out uint dpiY) {
            IntPtr ptr = Process.GetCurrentProcess().MainWindowHandle;
            IntPtr hMonitor = MonitorFromWindow(ptr, 0);
            GetDpiForMonitor(hMonitor, 0, out dpiX, out dpiY);
            return dpiX * 1.0 / USER_DEFAULT_SCREEN_DPI;
        }
        /// <summary>
        /// Asks Windows to make the process per-monitor DPI aware, but only when the system DPI
        /// from GetDPI is not 96, so without the bypassdpi marker this always returns false.
        /// Windows accepts the setting only while the process awareness has not yet been fixed by a
        /// manifest or an earlier call; a failure HRESULT or a thrown exception gives false.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool SetPerMonitorDPIAware() {
            try
            {
                if (IsHDScreen())
                {
                    int PROCESS_PER_MONITOR_DPI_AWARE = 2;
                    return SetProcessDpiAwareness(PROCESS_PER_MONITOR_DPI_AWARE) == 0;
                }
            } catch { }
            return false;
        }

        /// <summary>
        /// Marks the area for repainting, with background erase, through InvalidateRect. An empty
        /// Rectangle, meaning all four values are zero, stands for the whole client area; a
        /// zero-size Rectangle at a non-zero location is not empty and is passed as a RECT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void DisableRedraw(IntPtr hWnd, Rectangle rect)
        {
            if (rect.IsEmpty)
            {
                InvalidateRect(hWnd, IntPtr.Zero, true);
                return;
            }
            // Prepare RECT structure, //RECT shouldn't be destroyed
            RECT nativeRect = new RECT { Left = rect.Left, Top = rect.Top, Right = rect.Right, Bottom = rect.Bottom };
            // The RECT is copied into freshly allocated unmanaged memory, so fDeleteOld is false,
            // and that memory is freed once the call returns.
            IntPtr ptrRec = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(typeof(RECT)));
            System.Runtime.InteropServices.Marshal.StructureToPtr(nativeRect, ptrRec, false);
            // Invalidate Rect
            InvalidateRect(hWnd, ptrRec, true);
            // Free RECT
            System.Runtime.InteropServices.Marshal.FreeHGlobal(ptrRec);
        }
        /// <summary>
        /// Removes the area from the window's update region through ValidateRect, so repaints
        /// pending there are dropped; an empty Rectangle again means the whole client area.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void EnableRedraw(IntPtr hWnd, Rectangle rect)
        {
            if (rect.IsEmpty)
            {
                ValidateRect(hWnd, IntPtr.Zero);
                return;
            }
            // Prepare RECT structure, //RECT shouldn't be destroyed
            RECT nativeRect = new RECT { Left = rect.Left, Top = rect.Top, Right = rect.Right, Bottom = rect.Bottom };
            IntPtr ptrRec = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(typeof(RECT)));
            System.Runtime.InteropServices.Marshal.StructureToPtr(nativeRect, ptrRec, false);
            // Validate Rect
            ValidateRect(hWnd, ptrRec);
            // Free RECT
            System.Runtime.InteropServices.Marshal.FreeHGlobal(ptrRec);
        }

        /// <summary>
        /// Uses the same recursion rule as ProcessChild: a control with children keeps its own
        /// bounds and only its descendants are scaled. There is no DPI equality check here, because
        /// UpdateControlLayout makes it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void ProcessUserControlFormChild(Control ctrl, uint oldDpi, uint newDpi)
        {
            // Like ResetControlSize, this moves and resizes the children, but without fonts. Location and
            // size are scaled by the same ratio, so relative placement is kept.
            if (ctrl.Controls.Count > 0)
            {
                foreach (Control var in ctrl.Controls)
                {
                    Point ctrlLoc = var.Location;
                    Size ctrlSize = var.Size;
                    Rectangle ctrlOldRect = new Rectangle(ctrlLoc, ctrlSize);
                    Rectangle ctrlNewRect = CalcWindowRectNewDpi(ctrlOldRect, oldDpi, newDpi);
                    var.Location = new Point(ctrlNewRect.X, ctrlNewRect.Y);
                    var.Size = new Size(ctrlNewRect.Width, ctrlNewRect.Height);
                    if (var.Controls.Count > 0)
                    {
                        ProcessUserControlFormChild(var, oldDpi, newDpi);
                    }
                }
            }
            else
            {
                Point ctrlLoc = ctrl.Location;
                Size ctrlSize = ctrl.Size;
                Rectangle ctrlOldRect = new Rectangle(ctrlLoc, ctrlSize);
                Rectangle ctrlNewRect = CalcWindowRectNewDpi(ctrlOldRect, oldDpi, newDpi);
                ctrl.Location = new Point(ctrlNewRect.X, ctrlNewRect.Y);
                ctrl.Size = new Size(ctrlNewRect.Width, ctrlNewRect.Height);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void UpdateControlLayout(Form frm, uint oldDpi, uint newDpi)
        {
            if (oldDpi != newDpi)
            {
                foreach (Control var in frm.Controls)
                {
                    ProcessUserControlFormChild(var, oldDpi, newDpi);
                }
            }
        }

        /// <summary>
        /// These are the standard SetWindowPos flags: keep the Z order and owner Z order, skip
        /// repainting, skip WM_WINDOWPOSCHANGING, defer WM_SYNCPAINT, and hide the window.
        /// </summary>
        const uint SWP_NOZORDER = 0x0004;
        const uint SWP_NOREDRAW = 0x0008;
        const uint SWP_HIDEWINDOW = 0x0080;
        const uint SWP_NOOWNERZORDER = 0x0200;
        const uint SWP_NOSENDCHANGING = 0x0400;
        const uint SWP_DEFERERASE = 0x2000;
        /// <summary>
        /// Resizes a form, and optionally its controls, from oldDpi to newDpi. It does nothing for
        /// a null form, a form without controls, or equal DPIs. The new form rectangle is computed
        /// from the form's current Location and Size before any child changes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void UpdateLayoutForm(Form frm, uint oldDpi, uint newDpi, bool calced_font = false, Form parent = null, bool bIsRecus = false)
        {
            if (frm != null && frm.Controls.Count > 0 && oldDpi != newDpi)
            {
                Rectangle frmOldRect = new Rectangle(frm.Location, frm.Size);
                Rectangle frmNewRect = CalcWindowRectNewDpi(frmOldRect, oldDpi, newDpi);
                uint visFlag = SWP_NOOWNERZORDER | SWP_NOZORDER;
                // A hidden form stays hidden through the move, because SWP_HIDEWINDOW is added to
                // the flags.
                if (!frm.Visible)// hidden
                {
                    visFlag |= SWP_HIDEWINDOW;
                }
                string sMsg = string.Format("Form old Rect x:{0}  y:{1}  width:{2}  height:{3} name:{4} oldDpi:{5} newDpi:{6}", frm.Left, frm.Top, frm.Width, frm.Height, frm.Name, oldDpi, newDpi);
                Log(sMsg);
                sMsg = string.Format("ScreenRect x:{0}  y:{1}  width:{2}  height:{3} newFormRect = x:{4}  y:{5}  width:{6}  height:{7}",
                    frmOldRect.X, frmOldRect.Y, frmOldRect.Width, frmOldRect.Height,
                    frmNewRect.X, frmNewRect.Y, frmNewRect.Width, frmNewRect.Height);
                Log(sMsg);
                // Children are scaled only when bIsRecus is set; calced_font then also scales
                // their fonts and raises OnControlSizeChanged through ResetControlSize.
                if (bIsRecus)
                {
                    foreach (Control var_ctrl in frm.Controls)
                    {
                        ProcessChild(var_ctrl, oldDpi, newDpi, calced_font);
                    }
                    if (calced_font)
                        ResetControlFont(frm, oldDpi, newDpi);
                }
                // The window move runs inside InvokeOnUiThreadIfRequired, and the lambda captures
                // frmNewRect and visFlag.
                frm.InvokeOnUiThreadIfRequired(() => {
                    Rectangle newSizeRect = frmNewRect;
                    // With a parent form, the computed position is replaced by one that centres
                    // the form on the parent. Example: a parent with Left 100 and Width 800 and a
                    // new width of 300 give X = 100 + (800 - 300) / 2 = 350; integer division
                    // drops any half pixel.
                    if (parent != null)
                    {
                        newSizeRect.X = parent.Left + (parent.Width - newSizeRect.Width) / 2;
                        newSizeRect.Y = parent.Top + (parent.Height - newSizeRect.Height) / 2;
                    }
                    // These flags stop the move itself from repainting or sending the changing
                    // notification, and they defer the erase, so repainting is left to a later
                    // invalidation.
                    visFlag |= (SWP_DEFERERASE | SWP_NOSENDCHANGING | SWP_NOREDRAW);
                    bool retFlag = SetWindowPos(frm.Handle, IntPtr.Zero, newSizeRect.X, newSizeRect.Y, newSizeRect.Width, newSizeRect.Height, visFlag);
                });

                sMsg = string.Format("Form new Rect x:{0}  y:{1}  width:{2}  height:{3} name:{4} ptr:{5}", frm.Left, frm.Top, frm.Width, frm.Height, frm.Name, frm.Handle);
                Log(sMsg);
            }
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool ContainLanguage(string key) {
            if (quameVik.CoreFoundation.LanguageInterface.Instance().CurrentLanguage.LangName.ToLowerInvariant().Contains(key))
            {
                return true;
            }
            return false;
        }
    }
}
