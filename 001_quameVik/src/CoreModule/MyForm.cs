/*
 * Static helpers shared by the application's forms: finding open forms by type or short type name,
 * opening single-instance forms and dialogs of skForm types, shaping borderless windows from
 * images and paths, picking screens, sizing and placing forms, and copying to the clipboard.
 * ShowForm and ShowDialog record each form they create in dicOpendForm under its type's full name,
 * and dialogs drop that entry in OnDialogFormClosing. Dragging works by hooking a control's
 * MouseDown and passing the press to Windows as a title-bar press through the user32 wrappers.
 * Clipboard writes run on their own STA threads, serialized by a shared lock.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Threading;
using quameVik;
using System.Drawing.Drawing2D;
using quameVik.Components;
using System.Collections.Generic;
using System.Linq;

namespace quameVik.CoreModule
{
    public partial class MyForm
    {
        /// <summary>
        /// Non-client mouse-press message and the title-bar hit-test code; OnControlMouseDown sends
        /// this pair so Windows moves the form as if its caption were dragged.
        /// </summary>
        public const int WM_NCLBUTTONDOWN = 0xa1;
        public const int HT_CAPTION = 0x2;

        /// <summary>
        /// Held by OnSetClipboardData so clipboard writes from several worker threads run one after
        /// another.
        /// </summary>
        static object objClipboardDataSetLock = new object();

        [System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "ReleaseCapture")]
        private static extern bool ReleaseCaptureNative();

        [System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SendMessage")]
        private static extern IntPtr SendMessageNative(IntPtr hWnd, int msg, int wParam, int lParam);

        /// <summary>
        /// Releases the mouse capture of the thread's windows; false where the system has no
        /// such call.
        /// </summary>
        public static bool ReleaseCapture()
        {
            try
            {
                return ReleaseCaptureNative();
            }
            catch (DllNotFoundException)
            {
                return false;
            }
            catch (EntryPointNotFoundException)
            {
                return false;
            }
        }

        /// <summary>
        /// Sends a window message; zero where the system has no such call.
        /// </summary>
        public static IntPtr SendMessage(IntPtr hWnd, int msg, int wParam, int lParam)
        {
            try
            {
                return SendMessageNative(hWnd, msg, wParam, lParam);
            }
            catch (DllNotFoundException)
            {
                return IntPtr.Zero;
            }
            catch (EntryPointNotFoundException)
            {
                return IntPtr.Zero;
            }
        }

        /// <summary>
        /// Capture is released first so the title-bar press sent next can start the system's window
        /// move. Only the left button does this, and the control must sit on a form, since
        /// FindForm's result is used directly.
        /// </summary>
        private static void OnControlMouseDown(object sender, MouseEventArgs e)
        {
            Control ctl = sender as Control;
            if (ctl != null && MouseButtons.Left == e.Button)
            {
                MyForm.ReleaseCapture();
                MyForm.SendMessage(ctl.FindForm().Handle, WM_NCLBUTTONDOWN, HT_CAPTION, 0);
            }
        }
        /// <summary>
        /// Each call attaches one more MouseDown handler; after that, dragging the control with the
        /// left button moves its whole form.
        /// </summary>
        public static void StartControlMoveForm(Control ctl)
        {
            ctl.MouseDown += new MouseEventHandler(OnControlMouseDown);
        }
        /// <summary>
        /// Forms opened by ShowForm and ShowDialog, keyed by the type's full name, so one entry per
        /// type; the only removal here is in OnDialogFormClosing.
        /// </summary>
        static Dictionary<string, Form> dicOpendForm = new Dictionary<string, Form>();
        /// <summary>
        /// Matches exactly type T, not subclasses, and keeps only visible, undisposed forms;
        /// returns null, not an empty list, when none match.
        /// </summary>
        public static List<T> GetOpenForm<T>() where T : Form
        {
            var dic = dicOpendForm.Where(o => o.Value.GetType() == typeof(T) && (o.Value.IsDisposed == false && o.Value.Visible == true));
            if (dic.Any())
                return dic.Select(o => (T)o.Value).ToList();
            return null;
        }
        /// <summary>
        /// Returns the first visible, undisposed form in Application.OpenForms whose short type
        /// name, without namespace, equals typeName, or null.
        /// </summary>
        public static Form GetMainForm(string typeName = "MainForm")
        {
            foreach (var frm1 in Application.OpenForms)
            {
                Form frmMain = (Form)frm1;
                if (frmMain.Visible == true && frmMain.IsDisposed == false && frmMain.GetType().Name == typeName)
                {
                    return frmMain;
                }
            }
            return null;
        }
        /// <summary>
        /// The first open form of that short type name (any form when the name is empty); with
        /// visibleOnly, hidden forms are skipped.
        /// </summary>
        public static Form GetMainForm(string typeName, bool visibleOnly)
        {
            foreach (var frm1 in Application.OpenForms)
            {
                Form frmMain = (Form)frm1;
                if ((!visibleOnly || frmMain.Visible) && frmMain.IsDisposed == false && (string.IsNullOrEmpty(typeName) || frmMain.GetType().Name == typeName))
                {
                    return frmMain;
                }
            }
            return null;
        }
        /// <summary>
        /// Same match as GetMainForm but collects every hit; the list is created on the first
        /// match, so no match gives null.
        /// </summary>
        public static List<Form> GetMainFormAll(string typeName = "MainForm")
        {
            List<Form> lstMains = null;
            foreach (var frm1 in Application.OpenForms)
            {
                Form frmMain = (Form)frm1;
                if (frmMain.Visible == true && frmMain.IsDisposed == false && frmMain.GetType().Name == typeName)
                {
                    if (lstMains == null)
                        lstMains = new List<Form>();
                    lstMains.Add(frmMain);
                }
            }
            return lstMains;
        }
        /// <summary>
        /// OfType also yields forms derived from T, so every visible, undisposed form of T or a
        /// subclass gets the same args through its own CheckForm.
        /// </summary>
        public static void CheckForm<T>(params object[] args) where T : skForm
        {
            var lst = Application.OpenForms;
            foreach (T frm in lst.OfType<T>())
            {
                if (frm.Visible == true && frm.IsDisposed == false)
                {
                    frm.CheckForm(args);
                }
            }
        }
        /// <summary>
        /// A visible, undisposed form of exactly type T is reused: activated, brought forward,
        /// shown, stored if single-instance and not yet stored, and passed to ResetFormInfo with
        /// false; its Args are left as they were. Otherwise a new single-instance, non-modal form
        /// gets the args, is stored and is passed to ResetFormInfo with true.
        /// </summary>
        public static T ShowForm<T>(Form frmParent,bool whenCloseFormAsHide,params object[] args) where T: skForm, new()
        {
            var lst = Application.OpenForms;
            foreach (var frm1 in lst)
            {
                var frm = frm1 as T;
                if (frm != null && frm.Visible == true && frm.IsDisposed == false && frm.GetType() == typeof(T))
                {
                    frm.Activate();
                    frm.BringToFront();
                    frm.Show();
                    if (frm.OpenOnlyOne && dicOpendForm.ContainsValue(frm) ==false)
                        dicOpendForm.Add(typeof(T).FullName, frm);
                    frm.ResetFormInfo(frmParent,false);
                    return frm;
                }
            }
            T frmWindow = new T();
            frmWindow.OpenOnlyOne = true;
            frmWindow.IsModalForm = false;
            frmWindow.WhenCloseFormAsHide = whenCloseFormAsHide;
            frmWindow.Args = args;
            if (frmWindow.OpenOnlyOne)
                dicOpendForm.Add(typeof(T).FullName, frmWindow);
            frmWindow.ResetFormInfo(frmParent, true);
            return frmWindow;
        }
        /// <summary>
        /// 弹出模式对话框表单
        /// </summary>
        /// <typeparam name="T">表单类型</typeparam>
        /// <param name="frmParent">父级表单</param>
        /// <param name="showFromAsModal"> 显示模式(True：模态窗口； False：自由窗口)</param>
        /// <param name="whenCloseFormAsHide">窗口关闭时，仅作隐藏处理，不释放资源</param>
        /// <returns></returns>
        public static T ShowDialog<T>(Form frmParent,bool showFromAsModal,bool whenCloseFormAsHide, params object[] args) where T : skForm, new()
        {

            // An open dialog of exactly type T gets focus and is returned as is, without the new
            // arguments.
            var frm1 = Application.OpenForms.Cast<Form>().Where(oFrm => oFrm.Visible == true && oFrm.IsDisposed == false && oFrm.GetType() == typeof(T));
            if (frm1.Any())
            {
                frm1.Cast<T>().First().Focus();
                return (T)frm1.First();
            }
            T frmWindow = new T();
            frmWindow.OpenOnlyOne = true;
            frmWindow.WhenCloseFormAsHide = whenCloseFormAsHide;
            if (showFromAsModal == true)
                frmWindow.ShowInTaskbar = false;
            frmWindow.IsModalForm = showFromAsModal;
            frmWindow.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            frmWindow.Args = args;
            if (frmWindow.OpenOnlyOne)
            {
                dicOpendForm.Add(typeof(T).FullName, frmWindow);
            }
            // Removing before adding keeps a single subscription; the handler clears this form's
            // dicOpendForm entry so a later ShowDialog of the type can store a new one.
            frmWindow.FormClosing -= OnDialogFormClosing;
            frmWindow.FormClosing += OnDialogFormClosing;
            frmWindow.ResetFormInfo(frmParent, true);
            return frmWindow;
        }
        private static void OnDialogFormClosing(object sender, FormClosingEventArgs e)
        {
            Form frm = sender as Form;
            if (frm == null)
                return;
            string key = frm.GetType().FullName;
            Form frmOpened;
            // Removes the entry only while it holds this very instance, so closing one form never
            // drops another stored under the same type name.
            if (dicOpendForm.TryGetValue(key, out frmOpened) && frmOpened == frm)
                dicOpendForm.Remove(key);
        }
        /// <summary>
        /// Activator.CreateInstance needs a public parameterless constructor on T and throws
        /// otherwise. Black is both back color and transparency key, so black image pixels become
        /// see-through, and the borderless window takes the image's size.
        /// </summary>
        public static T CreatePNGForm<T>(Image img, bool showForm = true) where T: PNGForm
        {
            T frm =(T) Activator.CreateInstance(typeof(T));
            frm.BackgroundImage = img;
            frm.ShowInTaskbar = false;
            frm.ShowInTaskbar = false;
            frm.BackColor = Color.Black;
            frm.FormBorderStyle = FormBorderStyle.None;
            frm.TransparencyKey = Color.Black;
            frm.ClientSize = img.Size;
            if (showForm)
            {
                frm.Show();
            }
            return frm;
        }
        /// <summary>
        /// As above, but StartPosition is Manual so Windows keeps frmLocation instead of choosing a
        /// position.
        /// </summary>
        public static T CreatePNGForm<T>(Image img, bool showForm, Point frmLocation) where T : PNGForm
        {
            T frm = (T)Activator.CreateInstance(typeof(T));
            frm.BackgroundImage = img;
            frm.ShowInTaskbar = false;
            frm.ShowInTaskbar = false;
            frm.BackColor = Color.Black;
            frm.FormBorderStyle = FormBorderStyle.None;
            frm.TransparencyKey = Color.Black;
            frm.StartPosition = FormStartPosition.Manual;
            frm.Location = frmLocation;
            frm.ClientSize = img.Size;
            if (showForm)
            {
                frm.Show();
            }
            return frm;
        }
        /// <summary>
        /// Each corner arc sits in a radius-by-radius box, so the curve itself is radius/2 wide.
        /// E.g. rect (0,0,100,50) with radius 10 puts the top-left arc in (0,0,10,10) and the
        /// top-right in (90,0,10,10).
        /// </summary>
        public static GraphicsPath CreateRadiusRectangle(Rectangle rect, float radius)
        {
            GraphicsPath path = new GraphicsPath();
            path.AddArc(rect.X, rect.Y, radius, radius, 180, 90);
            path.AddLine(rect.X + radius, rect.Y, rect.Right - radius, rect.Y);
            path.AddArc(rect.X + rect.Width - radius, rect.Y, radius, radius, 270, 90);
            path.AddLine(rect.Right, rect.Y + radius, rect.Right, rect.Y + rect.Height - radius);
            path.AddArc(rect.X + rect.Width - radius, rect.Y + rect.Height - radius, radius, radius, 0, 90);
            path.AddLine(rect.Right - radius, rect.Bottom, rect.X + radius, rect.Bottom);
            path.AddArc(rect.X, rect.Bottom - radius, radius, radius, 90, 90);
            path.AddLine(rect.X, rect.Bottom - radius, rect.X, rect.Y + radius);
            path.CloseFigure();
            return path;
        }
        /// <summary>
        /// Starts from the whole client area and cuts out every pixel whose ARGB equals opaque
        /// white, one 1x1 region at a time. The bitmap must cover the client area, as GetPixel is
        /// read at every client coordinate and throws outside it; cost grows with width times
        /// height.
        /// </summary>
        public static void CreateControlRegion(Control ctl, Bitmap imgBitmap)
        {
            Region iRegion = new Region(new Rectangle(0, 0, ctl.ClientSize.Width, ctl.ClientSize.Height));

            Color colorTarget, colorTransparency = Color.White;
            for (int h = 0; h < ctl.ClientSize.Width; h++)
            {
                for (int v = 0; v < ctl.ClientSize.Height; v++)
                {
                    colorTarget = imgBitmap.GetPixel(h, v);
                    if (colorTarget.ToArgb() == colorTransparency.ToArgb())
                    {
                        Region dotRegion = new Region(new Rectangle(h, v, 1, 1));
                        iRegion.Exclude(dotRegion);
                    }
                }
            }
            ctl.Region = iRegion;
        }
        public static GraphicsPath CreateControlGraphicsPath(Bitmap imgBitmap)
        {
            return CreateControlGraphicsPath(imgBitmap, true);
        }
        /// <summary>
        /// The opposite shape: a 1x1 rectangle for each pixel whose ARGB differs from the key
        /// color, merged by the winding fill. With the flag set the key is the center pixel, e.g.
        /// (50,40) in a 100x80 bitmap, so that color is left out; otherwise it is opaque white.
        /// </summary>
        public static GraphicsPath CreateControlGraphicsPath(Bitmap imgBitmap, bool blnUseCenterPointAsOpaque)
        {
            GraphicsPath gp = new GraphicsPath();
            gp.FillMode = FillMode.Winding;
            Color colorTarget, colorTransparency;
            if (blnUseCenterPointAsOpaque)
                colorTransparency = imgBitmap.GetPixel((int)imgBitmap.Width / 2, (int)imgBitmap.Height / 2);
            else
                colorTransparency = Color.White;
            for (int h = 0; h < imgBitmap.Width; h++)
            {
                for (int v = 0; v < imgBitmap.Height; v++)
                {
                    colorTarget = imgBitmap.GetPixel(h, v);
                    if (colorTarget.ToArgb() != colorTransparency.ToArgb())
                    {
                        gp.AddRectangle(new Rectangle(h, v, 1, 1));
                    }
                }
            }
            gp.CloseFigure();
            return gp;
        }
        public static GraphicsPath CreatePhonePath(Size sizeToolBar, Size sizePhone, int radius)
        {
            GraphicsPath gp = new GraphicsPath();
            gp.FillMode = FillMode.Winding;
            // E.g. toolbar height 40 and phone 360x640 give toolbar (0,0,360,35) and phone
            // (0,37,360,600), filled together by the winding rule.
            Rectangle rectToolbar = new Rectangle(new Point(0, 0), new Size(sizePhone.Width, sizeToolBar.Height - 5));
            // The phone area starts at sizeToolBar.Height - 3, just under the toolbar, and its
            // height is the phone height minus the toolbar height.
            Rectangle rectPhone = new Rectangle(new Point(0, sizeToolBar.Height - 3), new Size(sizePhone.Width, sizePhone.Height - sizeToolBar.Height));

            RoundedRectangle(gp, rectToolbar, radius, 90);
            gp.AddRectangle(rectPhone);
            gp.CloseFigure();
            return gp;
        }
        /// <summary>
        /// Each arc ends radius/2 from its corner and the straight edges run between those ends;
        /// padding is the sweep angle, 90 at both call sites.
        /// </summary>
        static void RoundedRectangle(GraphicsPath gp, Rectangle rect, float radius, float padding)
        {
            //分成4个椭圆的弧形，添加到path上，再用直线把圆弧连接起来  
            gp.AddArc(rect.X, rect.Y, radius, radius, 180, padding);
            gp.AddLine(rect.X + radius / 2, rect.Y, rect.Right - radius / 2, rect.Y);
            gp.AddArc(rect.X + rect.Width - radius, rect.Y, radius, radius, 270, padding);
            gp.AddLine(rect.Right, rect.Y + radius / 2, rect.Right, rect.Y + rect.Height - radius / 2);
            gp.AddArc(rect.X + rect.Width - radius, rect.Y + rect.Height - radius, radius, radius, 0, padding);
            gp.AddLine(rect.Right - radius / 2, rect.Bottom, rect.X + radius / 2, rect.Bottom);
            gp.AddArc(rect.X, rect.Bottom - radius, radius, radius, 90, padding);
            gp.AddLine(rect.X, rect.Bottom - radius, rect.X, rect.Y + radius / 2);
        }
        public static GraphicsPath CreatePhonePath(Size sizeToolBar, Size sizePhone, int radius, DockStyle dockStyle, Padding padding, int titleHeight)
        {
            GraphicsPath gp = new GraphicsPath();
            gp.FillMode = FillMode.Winding;
            Rectangle rectToolbar, rectPhone;
            // A zero title height drops rounded corners and returns two plain rectangles inset by
            // half the horizontal padding. E.g. padding 8 on every side, toolbar 360x40 and phone
            // 360x640 give toolbar (8,4,344,35) and phone (8,37,344,592).
            if (titleHeight == 0)
            {
                radius = 0;
                rectToolbar = new Rectangle(new Point(padding.Horizontal / 2, padding.Bottom / 2), new Size(sizeToolBar.Width - padding.Horizontal, sizeToolBar.Height - 5));
                rectPhone = new Rectangle(new Point(padding.Horizontal / 2, sizeToolBar.Height - 3), new Size(sizePhone.Width - padding.Horizontal, sizePhone.Height - sizeToolBar.Height - padding.Bottom));

                gp.AddRectangle(rectToolbar);
                gp.AddRectangle(rectPhone);
                gp.CloseFigure();
                return gp;
            }
            // Padding is a value-type copy, so zeroing the docked side affects only this call.
            // Left and Right fall through to the shared layout below; Top returns the plain layout
            // above, which never reads Top.
            if (dockStyle == DockStyle.Left)
            {
                padding.Left = 0;
            }
            else if (dockStyle == DockStyle.Right)
            {
                padding.Right = 0;
            }
            else if (dockStyle == DockStyle.Top)
            {
                padding.Top = 0;
                rectToolbar = new Rectangle(new Point(padding.Horizontal / 2, padding.Bottom / 2), new Size(sizeToolBar.Width - padding.Horizontal, sizeToolBar.Height - 5));
                rectPhone = new Rectangle(new Point(padding.Horizontal / 2, sizeToolBar.Height - 3), new Size(sizePhone.Width - padding.Horizontal, sizePhone.Height - sizeToolBar.Height - padding.Bottom));

                gp.AddRectangle(rectToolbar);
                gp.AddRectangle(rectPhone);
                gp.CloseFigure();
                return gp;
            }
            // Both rectangles start at (Left, Top) for a positive title height and the winding
            // fill merges them. E.g. Left docking with padding 8 on every side, a 40-high toolbar
            // and a 360x640 phone give toolbar (0,8,352,19) and phone (0,8,352,592).
            rectToolbar = new Rectangle(new Point(padding.Left, titleHeight > 0 ? padding.Top : 0), new Size(sizePhone.Width - padding.Horizontal, sizeToolBar.Height - (titleHeight > 0 ? padding.Vertical : 0) - 5));
            rectPhone = new Rectangle(new Point(padding.Left, titleHeight > 0 ? padding.Top : 0), new Size(sizePhone.Width - padding.Horizontal, sizePhone.Height - sizeToolBar.Height - padding.Bottom));

            if (titleHeight > 0)
            {
                RoundedRectangle(gp, rectToolbar, radius, 90);
            }
            else
            {
                gp.AddRectangle(rectToolbar);
            }
            gp.AddRectangle(rectPhone);
            gp.CloseFigure();
            return gp;
        }
        /// <summary>
        /// 获取当前鼠标(或其它位置的)屏幕坐标
        /// </summary>
        /// <param name="pos"></param>
        /// <returns></returns>
        public static Point GetLocationInScreen(Control ctl, Point pos)
        {
            Point pt = ctl.PointToScreen(pos);
            return pt;
        }
        public static Screen GetCurrentScreen()
        {
            return Screen.FromPoint(Cursor.Position);
        }
        /// <summary>
        /// 获取指定坐标位置在哪个屏幕上
        /// </summary>
        /// <param name="pos"></param>
        /// <returns></returns>
        public static Screen GetCurrentScreen(Point pos)
        {
            return Screen.FromPoint(pos);
        }
        /// <summary>
        /// 当前光标是否在屏幕内
        /// </summary>
        /// <param name="pos"></param>
        /// <returns></returns>
        public static bool CheckPointInScreen(Point pos)
        {
            // Screen.FromPoint returns the nearest screen for a point on none, so the bounds check
            // is what detects an off-screen point.
            var scr = Screen.FromPoint(pos);
            if (scr == null)
                return false;
            if (scr.Bounds.Contains(pos))
                return true;
            return false;
        }
        /// <summary>
        /// Accepts the screen of the GetFormPos point only if the point lies inside it; failing
        /// that, and after the retry when tryAddHeight is set, it uses the screen index SkinTool
        /// gives for the module of the form's type name.
        /// </summary>
        public static Screen GetCurrentScreen(Form frm, bool addWidth = true, bool addHeight = true, bool tryAddHeight = false)
        {
            //显示位置
            Point pos = GetFormPos(frm, addWidth, addHeight, tryAddHeight);
            var scr = Screen.FromPoint(pos);
            if (scr.Bounds.Contains(pos))
                return scr;
            else if (tryAddHeight)
            {
                pos = GetFormPos(frm, addWidth, addHeight, false);
                scr = Screen.FromPoint(pos);
                if (scr.Bounds.Contains(pos))
                    return scr;
            }
            return GetScreenByIndex(SkinTool.GetModuleScreenIndex(SkinTool.GetModuleByForm(frm.FindForm().GetType().Name)));
        }
        /// <summary>
        /// Starts at scMachineMap.Instance's top-left in screen coordinates, moves to its right
        /// edge and down a fifth of its height: at (100,50) with size 301x501 the point becomes
        /// (400,150). If X plus the screen width stays under the form's width, X becomes a third of
        /// the screen width minus half the form width.
        /// </summary>
        private static Point GetFormPos(Form frm, bool addWidth, bool addHeight, bool tryAddHeight)
        {
            Point pos;
            pos = GetLocationInScreen(scMachineMap.Instance, Point.Empty);
            if (addWidth)
            {
                pos.X += scMachineMap.Instance.Width - 1;
                if (pos.X + Screen.FromPoint(pos).Bounds.Width - 1 < frm.Width)
                    pos.X = (int)((float)Screen.FromPoint(pos).Bounds.Width / 3.0 - (float)frm.Width / 2.0);
            }
            if (addHeight)
            {
                pos.Y += (int)((float)(scMachineMap.Instance.Height - 1) * 0.2);
            }

            return pos;
        }
        /// <summary>
        /// 根据索引位置获取屏幕对象
        /// </summary>
        /// <param name="screenIndex"></param>
        /// <returns></returns>
        public static Screen GetScreenByIndex(int screenIndex)
        {
            try
            {
                Screen[] temp = new Screen[Screen.AllScreens.Length];
                temp = SortByScr(Screen.AllScreens);

                return temp[screenIndex];
            }
            catch (Exception ex)
            {
                return Screen.PrimaryScreen;
            }
        }
        /// <summary>
        /// 根据屏幕位置，自左到右排序屏幕对象
        /// </summary>
        /// <param name="temp"></param>
        /// <returns></returns>
        public static Screen[] SortByScr(Screen[] temp)
        {
            IEnumerable<Screen> sortquery =
                from i in temp
                orderby i.Bounds.X ascending
                select i;

            return sortquery.ToArray();
        }
        /// <summary>
        /// 获取最左边的屏幕
        /// </summary>
        /// <returns></returns>
        public static Screen GetFarLeftScreen()
        {
            return SortByScr(Screen.AllScreens)[0];
        }
        /// <summary>
        /// 获取最左边的屏幕在屏幕坐标系中最左边的X坐标
        /// </summary>
        /// <returns></returns>
        public static int GetFarLeftScreenX()
        {
            IEnumerable<Screen> sortquery =
                from i in Screen.AllScreens
                orderby i.Bounds.X ascending
                select i;

            return sortquery.First().Bounds.X;
        }
        /// <summary>
        /// 将表单显示在屏幕的中心位置
        /// </summary>
        /// <param name="frm"></param>
        public static void ShowOnScreenCenter(Form frm)
        {
            // Manual start position lets Location hold. The screen is the one under the cursor,
            // and the working area leaves out taskbars: area (0,0,1920,1040) and an 800x600 form
            // give (560,220). The form is only placed, not shown.
            frm.StartPosition = FormStartPosition.Manual;
            Rectangle rect = GetCurrentScreen().WorkingArea;
            frm.Location = new Point(rect.X + (rect.Width - frm.Width) / 2, rect.Y + (rect.Height - frm.Height) / 2);
        }
        public static bool CheckCursorInControl(Control c)
        {
            if (c == null)
                return false;
            return c.RectangleToScreen(c.DisplayRectangle).Contains(System.Windows.Forms.Cursor.Position);
        }
        /// <summary>
        /// Scales by the smaller ratio, capped at 1, so the source fits with its aspect and is
        /// never enlarged. E.g. 800x600 into 400x400 gives ratios 0.5 and 0.667, result 400x300;
        /// 200x100 stays 200x100. Results truncate toward zero.
        /// </summary>
        public static Size GetFitSize(Size srcSize, Size desSize)
        {
            float widthRatio = (float)desSize.Width / (float)srcSize.Width;
            float heightRatio = (float)desSize.Height / (float)srcSize.Height;
            float supposedScale = Math.Min(widthRatio, heightRatio);
            if (supposedScale > 1)
                supposedScale = 1;
            return new Size((int)((float)srcSize.Width * supposedScale), (int)((float)srcSize.Height * supposedScale));
        }

        /// <summary>
        /// 将字符复制到切换板
        /// </summary>
        /// <param name="objValue"></param>
        public static void SetClipboardData(object objValue)
        {
            // The clipboard call runs on a background STA thread so the UI does not block while it retries.
            Thread thread = new Thread(OnSetClipboardData);
            thread.IsBackground = true;
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start(objValue);
        }
        /// <summary>
        /// This attribute only affects an entry point; the caller starts this on an STA thread,
        /// which Clipboard needs. Failures are handled below.
        /// </summary>
        [STAThread]
        public static void OnSetClipboardData(object state)
        {
            lock (objClipboardDataSetLock)
            {
                try
                {
                    // Copy true keeps the data after the application exits; up to 10 attempts 200
                    // ms apart wait out another process holding the clipboard, about two seconds
                    // at most.
                    Clipboard.SetDataObject(state, true, 10, 200);
                }
                catch (Exception ex)
                {
                    try
                    {
                        // Any failure to show the message is swallowed so it never escapes the
                        // worker thread.
                        skMessageBox.Show(quameVik.CoreFoundation.LanguageInterface.Instance().GetString("剪贴板非线程安全，操作失败"));
                    }
                    catch { }
                }
            }
        }
    }
}
