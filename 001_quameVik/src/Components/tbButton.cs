/*
 * Two borderless-style image windows built on tbBase that the user can drag by holding the left
 * mouse button anywhere on their surface, and that show a bitmap background at a chosen opacity. A
 * drag runs through OnMouseDown, which records the cursor in screen coordinates, then OnMouseMove,
 * which shifts Location by each cursor step, and ends in OnMouseUp, which applies any last step
 * and clears the drag flag. OnMouseLeave and hiding the window also clear that flag. Outside a
 * drag, OnMouseMove tracks whether the cursor is over the client area in a hover state that
 * subclasses can read. PNGFormEx repeats this logic and adds owner painting, a transparent
 * extended window style and an Active switch that controls activation on show.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// Draggable image window that can hold a reference to another form, passed to its constructor
    /// and read back through ControlForm.
    /// </summary>
    public class PNGForm : tbBase
    {
        private Form frmMain;
        /// <summary>
        /// Screen position of the cursor at the last drag step; each move measures its offset from
        /// here and then replaces it.
        /// </summary>
        private Point ptMouseDown;
        /// <summary>
        /// True only between a left-button press that passed OnCheckMouseEnter and the release, a
        /// mouse-leave or the window being hidden.
        /// </summary>
        private bool bPntMouseDown;
        private Rectangle rectBackImage;
        private bool bTransForm;
        private bool bNoBG;
        private Rectangle rectTransSurplus;
        /// <summary>
        /// Hover state: MouseEnter or MouseLeave, set by the mouse handlers and exposed to
        /// subclasses through MouseState.
        /// </summary>
        private MouseAction m_MouseState;
        private MouseLoaction m_MouseLocation;
        /// <summary>
        /// Image returned by BackgroundImage; SetPngBackground sets it together with the base
        /// class's background image.
        /// </summary>
        private Image ImagBK;
        private tbSplitStructure m_tbSplit;

        public bool MoveImmediately
        {
            get { return true; }
            set { }
        }
        /// <summary>
        /// 返回绑定的窗体
        /// </summary>
        public Form ControlForm
        {
            get { return frmMain; }
        }
        /// <summary>
        /// 获取按钮当前状态
        /// </summary>
        protected MouseAction MouseState
        {
            get { return m_MouseState; }
        }
        /// <summary>
        /// 获取或设置背景图片
        /// </summary>
        public Image BackgroundImage
        {
            get { return ImagBK; }
            // Only this field changes here; the base class's BackgroundImage, which it paints, is
            // updated only through SetPngBackground, so assigning this property alone does not
            // change what is shown.
            set { ImagBK = value; }
        }
        /// <summary>
        /// 设置或获取分割参数
        /// </summary>
        public tbSplitStructure tbSplit
        {
            get { return m_tbSplit; }
            set { m_tbSplit = value; }
        }

        /// <summary>
        /// No form is bound, so ControlForm returns null.
        /// </summary>
        public PNGForm() : this(null) { }

        public PNGForm(Form frmControl)
        {
            // The form is only stored; none of this class's other members use it.
            frmMain = frmControl;
        }

        /// <summary>
        /// Hook that decides whether a client point may start or finish a drag; the default lets
        /// every point do so, and subclasses can limit dragging to, for example, a title strip.
        /// </summary>
        protected virtual bool OnCheckMouseEnter(Point pos)
        {
            return true;
        }

        private Rectangle DeflateRect(Rectangle a)
        {
            a.X += 4;
            a.Y += 4;
            a.Width -= 8;
            a.Height -= 8;
            return a;
        }

        private Rectangle GetTransSurplus(Rectangle a)
        {
            rectTransSurplus.X = Math.Max((rectTransSurplus.X - a.Left), 8);
            rectTransSurplus.Y = Math.Max((rectTransSurplus.Y - a.Top), 8);
            rectTransSurplus.Width = Math.Max((rectTransSurplus.Width - a.Right), 8);
            rectTransSurplus.Height = Math.Max((rectTransSurplus.Height - a.Bottom), 8);
            return rectTransSurplus;
        }

        private Point GetOffsetPoint(Point a)
        {
            a.Offset(-(36), 0);
            Point point = a;
            point.Offset(-(this.Left), 0);
            return point;
        }

        private void SetFormLocation(Point a)
        {
            // Location is in the parent's or screen coordinates, so setting it moves the whole
            // window.
            this.Location = a;
        }

        /// <summary>
        /// Moves the window by the cursor's travel since the last step, then makes the current
        /// point the new reference so that the next step only adds the new travel.
        /// </summary>
        private void MoveByMouse(Point a)
        {
            Point point = this.Location;
            // For example, a press at screen (100,100) and a move to (110,95) offset Location
            // (300,200) by (+10,-5) to (310,195).
            point.Offset(a.X - ptMouseDown.X, a.Y - ptMouseDown.Y);
            ptMouseDown = a;
            SetFormLocation(point);
        }

        private void EndMouseMove(Point a)
        {
            // A release at the same place as the last move needs no further step.
            if (a != ptMouseDown)
                MoveByMouse(a);
        }

        private Bitmap CreateSplitBitmap(Image bitmap, Size size, tbSplitStructure split)
        {
            var oPng = bitmap;
            if (oPng != null)
            {
                int OpngH = oPng.Height;
                int OpngW = oPng.Width;
                if (OpngH >= size.Height && OpngW >= size.Width)
                {
                    Rectangle SrcRectangle;
                    Bitmap DestBitmap;
                    Rectangle DestRectangle;
                    Graphics graph;
                    SrcRectangle = new Rectangle(0, 0, size.Width, size.Height);
                    DestBitmap = new Bitmap(SrcRectangle.Width, SrcRectangle.Height);
                    DestRectangle = new Rectangle();
                    DestRectangle.X = SrcRectangle.X;
                    DestRectangle.Y = SrcRectangle.Y;
                    DestRectangle.Width = SrcRectangle.Width;
                    DestRectangle.Height = SrcRectangle.Height;
                    graph = Graphics.FromImage(DestBitmap);
                    graph.Clear(Color.Transparent);
                    graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                    graph.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    if (split.Left == 0 && split.Top == 0 && split.Width == 0 && split.Height == 0)
                    {
                        graph.DrawImage(oPng, DestRectangle, SrcRectangle, GraphicsUnit.Pixel);
                    }
                    else
                    {
                        Image Left;
                        Image Top;
                        Image Width;
                        Image Height;
                        Image Middle;
                        if (split.Left > 0)
                        {
                            Left = new Bitmap(split.Left, oPng.Height);
                            graph = Graphics.FromImage(Left);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, split.Left, oPng.Height), new Rectangle(0, 0, split.Left, oPng.Height), GraphicsUnit.Pixel);
                            if (split.Left > size.Width)
                            {
                                SrcRectangle.Width = size.Width;
                                DestRectangle.X += SrcRectangle.Width;
                                DestRectangle.Width -= SrcRectangle.Width;
                            }
                            else
                            {
                                SrcRectangle.X += split.Left;
                                DestRectangle.X += split.Left;
                                SrcRectangle.Width -= split.Left;
                                DestRectangle.Width -= split.Left;
                            }
                        }
                        else
                        {
                            Left = null;
                        }
                        if (split.Top > 0)
                        {
                            Top = new Bitmap(oPng.Width, split.Top);
                            graph = Graphics.FromImage(Top);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, oPng.Width, split.Top), new Rectangle(0, 0, oPng.Width, split.Top), GraphicsUnit.Pixel);
                            if (split.Top > size.Height)
                            {
                                SrcRectangle.Height = size.Height;
                                DestRectangle.Y = SrcRectangle.Height;
                                DestRectangle.Height -= SrcRectangle.Height;
                            }
                            else
                            {
                                SrcRectangle.Y = split.Top;
                                DestRectangle.Y += split.Top;
                                SrcRectangle.Height -= split.Top;
                                DestRectangle.Height -= split.Top;
                            }
                        }
                        else
                        {
                            Top = null;
                        }
                        if (split.Width > 0)
                        {
                            Width = new Bitmap(split.Width, oPng.Height);
                            graph = Graphics.FromImage(Width);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, split.Width, oPng.Height), new Rectangle(OpngW - split.Width, 0, split.Width, oPng.Height), GraphicsUnit.Pixel);
                            SrcRectangle.Width -= split.Width;
                            DestRectangle.Width -= split.Width;
                        }
                        else
                        {
                            Width = null;
                        }
                        if (split.Height > 0)
                        {
                            Height = new Bitmap(oPng.Width, split.Height);
                            graph = Graphics.FromImage(Height);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, oPng.Width, split.Height), new Rectangle(0, OpngH - split.Height, oPng.Width, split.Height), GraphicsUnit.Pixel);
                            SrcRectangle.Height -= split.Height;
                            DestRectangle.Height -= split.Height;
                        }
                        else
                        {
                            Height = null;
                        }
                        Middle = new Bitmap(SrcRectangle.Width, SrcRectangle.Height);
                        graph = Graphics.FromImage(Middle);
                        graph.Clear(Color.Transparent);
                        graph.DrawImage(oPng, new Rectangle(0, 0, SrcRectangle.Width, SrcRectangle.Height), SrcRectangle, GraphicsUnit.Pixel);
                        graph = Graphics.FromImage(DestBitmap);
                        if (Left != null && Left.Height > 0 && Left.Width > 0)
                            graph.DrawImage(Left, new Rectangle(0, 0, split.Left, DestBitmap.Height), new Rectangle(0, 0, split.Left, Left.Height), GraphicsUnit.Pixel);
                        if (Top != null && Top.Height > 0 && Top.Width > 0)
                            graph.DrawImage(Top, new Rectangle(0, 0, oPng.Width, split.Top), new Rectangle(0, 0, Top.Width, split.Top), GraphicsUnit.Pixel);
                        if (Width != null && Width.Height > 0 && Width.Width > 0)
                            graph.DrawImage(Width, new Rectangle(DestBitmap.Width - split.Width, 0, split.Width, DestBitmap.Height), new Rectangle(0, 0, split.Width, Width.Height), GraphicsUnit.Pixel);
                        if (Height != null && Height.Height > 0 && Height.Width > 0)
                            graph.DrawImage(Height, new Rectangle(0, DestBitmap.Height - split.Height, oPng.Width, split.Height), new Rectangle(0, 0, Height.Width, split.Height), GraphicsUnit.Pixel);
                        graph.DrawImage(Middle, DestRectangle, new Rectangle(0, 0, Middle.Width, Middle.Height), GraphicsUnit.Pixel);
                        return DestBitmap;
                    }
                    return DestBitmap;
                }
            }
            return null;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Only the left button starts a drag; other buttons still reach the base handler
            // below.
            if (e.Button == MouseButtons.Left)
            {
                if (OnCheckMouseEnter(e.Location))
                {
                    bPntMouseDown = true;
                    // Screen coordinates are stored because the window moves under the cursor, so
                    // client coordinates of the same physical point change after every step and
                    // would feed the offset back into itself.
                    ptMouseDown = this.PointToScreen(e.Location);
                }
            }
            // The base handler runs whether or not a drag started, so MouseDown subscribers still
            // get every press.
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (bPntMouseDown)
            {
                // Converted again because e.Location is relative to the window, which may already
                // have moved since the press.
                var ptMouse = this.PointToScreen(e.Location);
                // Moves that stay at the last recorded screen point are ignored, so repeated
                // events at the same point do not set the location again.
                if (ptMouse != ptMouseDown)
                {
                    MoveByMouse(ptMouse);
                    // While the window is being dragged it reports MouseLeave, so a hover look is
                    // not shown during a drag.
                    m_MouseState = MouseAction.MouseLeave;
                }
            }
            else
            {
                MouseAction mouseAction;
                // Without a drag, the state is MouseEnter only while the cursor lies inside the
                // client area.
                if (ClientRectangle.Contains(e.Location))
                    mouseAction = MouseAction.MouseEnter;
                else
                    mouseAction = MouseAction.MouseLeave;
                // The state is only written when it changes.
                if (mouseAction != m_MouseState)
                {
                    m_MouseState = mouseAction;
                }
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (bPntMouseDown)
            {
                // If the release point fails the hook, the last step is skipped and the window
                // stays where the final move left it.
                if (OnCheckMouseEnter(e.Location))
                {
                    EndMouseMove(this.PointToScreen(e.Location));
                }
                // Cleared even when the hook rejects the point, so a later move without a press
                // never drags the window.
                bPntMouseDown = false;
            }
            base.OnMouseUp(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            // Leaving the window always ends a drag, even if the button is still held.
            bPntMouseDown = false;
            // Control.MouseButtons gives the buttons pressed right now; while one is held, the
            // hover state is left as it is.
            if (MouseButtons == MouseButtons.None)
            {
                m_MouseState = MouseAction.MouseLeave;
            }
            base.OnMouseLeave(e);
        }

        protected override void OnResize(EventArgs e)
        {
            // Refresh repaints at once rather than queuing a paint, and it runs before
            // base.OnResize, so the window is redrawn before Resize handlers run.
            this.Refresh();
            base.OnResize(e);
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            if (!this.Visible)
            {
                // Hiding the window drops any drag in progress, so it does not jump when it is
                // shown again and the mouse moves.
                bPntMouseDown = false;
            }
            base.OnVisibleChanged(e);
        }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
        }


        /// <summary>
        /// Shows the bitmap as the window's background at the given opacity (255 is opaque).
        /// </summary>
        public void SetPngBackground(Bitmap bitmap, byte opacity)
        {
            ImagBK = bitmap;
            // The base image is the one that is painted; the field keeps the same bitmap for the
            // BackgroundImage getter.
            base.BackgroundImage = bitmap;
            // Dividing by 255.0 maps the byte onto 0.0 to 1.0 in floating point: 255 gives 1.0 and
            // 128 gives about 0.502; integer division by 255 would give 0 for every value below
            // 255.
            this.Opacity = opacity / 255.0;
        }
        protected override CreateParams CreateParams
        {
            get
            {
                CreateParams cp = base.CreateParams;
                return cp;
            }
        }
    }

    /// <summary>
    /// 添加对轻量框架的实现
    /// </summary>
    public class PNGFormEx : tbBase
    {
        /// <summary>
        /// The drag, hover and background fields below work as in PNGForm; this class stores no
        /// bound form.
        /// </summary>
        private Point ptMouseDown;
        private bool bPntMouseDown;
        private Rectangle rectBackImage;
        private bool bTransForm;
        private bool bNoBG;
        private Rectangle rectTransSurplus;
        private MouseAction m_MouseState;
        private MouseLoaction m_MouseLocation;
        private Image ImagBK;
        private tbSplitStructure m_tbSplit;

        public bool MoveImmediately
        {
            get { return true; }
            set { }
        }

        /// <summary>
        /// 获取按钮当前状态
        /// </summary>
        protected MouseAction MouseState
        {
            get { return m_MouseState; }
        }

        /// <summary>
        /// 获取或设置背景图片
        /// </summary>
        public Image BackgroundImage
        {
            get { return ImagBK; }
            set { ImagBK = value; }
        }
        /// <summary>
        /// 设置或获取分割参数
        /// </summary>
        public tbSplitStructure tbSplit
        {
            get { return m_tbSplit; }
            set { m_tbSplit = value; }
        }





        public PNGFormEx()
        {
            // Painting happens entirely in the control's own paint handling, double-buffered, and
            // a transparent BackColor is allowed, so a PNG background with alpha can be drawn
            // without flicker from a separate erase step.
            this.SetStyle(System.Windows.Forms.ControlStyles.UserPaint |
                System.Windows.Forms.ControlStyles.AllPaintingInWmPaint |
                System.Windows.Forms.ControlStyles.SupportsTransparentBackColor |
                System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, true);
            // When shown with an owner, the window opens centred over it.
            this.StartPosition = FormStartPosition.CenterParent;
        }
        /// <summary>
        /// 检查点pos是否可点击
        /// </summary>
        /// <param name="pos">要检查的位置</param>
        /// <returns>是返回真，否返回假</returns>
        protected virtual bool OnCheckMouseEnter(Point pos)
        {
            // Default lets every client point start and finish a drag; override to restrict where
            // the window can be grabbed.
            return true;
        }


        private Rectangle DeflateRect(Rectangle a)
        {
            a.X += 8;
            a.Y += 8;
            a.Width -= 16;
            a.Height -= 16;
            return a;
        }
        private Rectangle GetTransSurplus(Rectangle a)
        {
           
            rectTransSurplus.X = Math.Max((rectTransSurplus.X - a.Left), 8);
            rectTransSurplus.Y = Math.Max((rectTransSurplus.Y - a.Top), 8);
            rectTransSurplus.Width = Math.Max((rectTransSurplus.Width - a.Right), 8);
            rectTransSurplus.Height = Math.Max((rectTransSurplus.Height - a.Bottom), 8);
            return rectTransSurplus;
        }





        private Point GetOffsetPoint(Point a)
        {
            a.Offset(-(36), 0);
            Point point = a;
            point.Offset(-(this.Left), 0);
            return point;
        }
        private void SetFormLocation(Point a)
        {
            this.Location = a;
        }
        /// <summary>
        /// Same step logic as in PNGForm: Location shifts by the cursor's screen delta and the
        /// current point becomes the new reference.
        /// </summary>
        private void MoveByMouse(Point a)
        {
            Point point = this.Location;
            point.Offset(a.X - ptMouseDown.X, a.Y - ptMouseDown.Y);
            ptMouseDown = a;
            SetFormLocation(point);
        }
        private void EndMouseMove(Point a)
        {
            if (a != ptMouseDown)
                MoveByMouse(a);
        }
        private Bitmap CreateSplitBitmap(Image bitmap, Size size, tbSplitStructure split)
        {
            var oPng = bitmap;
            if (oPng != null)
            {
                int OpngH = oPng.Height;
                int OpngW = oPng.Width;
                if (OpngH >= size.Height && OpngW >= size.Width)
                {
                    Rectangle SrcRectangle;
                    Bitmap DestBitmap;
                    Rectangle DestRectangle;
                    Graphics graph;
                    SrcRectangle = new Rectangle(0, 0, size.Width, size.Height);
                    DestBitmap = new Bitmap(SrcRectangle.Width, SrcRectangle.Height);
                    DestRectangle = new Rectangle();
                    DestRectangle.X = SrcRectangle.X;
                    DestRectangle.Y = SrcRectangle.Y;
                    DestRectangle.Width = SrcRectangle.Width;
                    DestRectangle.Height = SrcRectangle.Height;
                    graph = Graphics.FromImage(DestBitmap);
                    graph.Clear(Color.Transparent);
                    graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                    graph.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    if (split.Left == 0 && split.Top == 0 && split.Width == 0 && split.Height == 0)
                    {
                        graph.DrawImage(oPng, DestRectangle, SrcRectangle, GraphicsUnit.Pixel);
                    }
                    else
                    {
                        Image Left;
                        Image Top;
                        Image Width;
                        Image Height;
                        Image Middle;
                        if (split.Left > 0)
                        {
                            Left = new Bitmap(split.Left, oPng.Height);
                            graph = Graphics.FromImage(Left);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, split.Left, oPng.Height), new Rectangle(0, 0, split.Left, oPng.Height), GraphicsUnit.Pixel);
                            if (split.Left > size.Width)
                            {
                                SrcRectangle.Width = size.Width;
                                DestRectangle.X += SrcRectangle.Width;
                                DestRectangle.Width -= SrcRectangle.Width;
                            }
                            else
                            {
                                SrcRectangle.X += split.Left;
                                DestRectangle.X += split.Left;
                                SrcRectangle.Width -= split.Left;
                                DestRectangle.Width -= split.Left;
                            }
                        }
                        else
                        {
                            Left = null;
                        }
                        if (split.Top > 0)
                        {
                            Top = new Bitmap(oPng.Width, split.Top);
                            graph = Graphics.FromImage(Top);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, oPng.Width, split.Top), new Rectangle(0, 0, oPng.Width, split.Top), GraphicsUnit.Pixel);
                            if (split.Top > size.Height)
                            {
                                SrcRectangle.Height = size.Height;
                                DestRectangle.Y = SrcRectangle.Height;
                                DestRectangle.Height -= SrcRectangle.Height;
                            }
                            else
                            {
                                SrcRectangle.Y = split.Top;
                                DestRectangle.Y += split.Top;
                                SrcRectangle.Height -= split.Top;
                                DestRectangle.Height -= split.Top;
                            }
                        }
                        else
                        {
                            Top = null;
                        }
                        if (split.Width > 0)
                        {
                            Width = new Bitmap(split.Width, oPng.Height);
                            graph = Graphics.FromImage(Width);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, split.Width, oPng.Height), new Rectangle(OpngW - split.Width, 0, split.Width, oPng.Height), GraphicsUnit.Pixel);
                            SrcRectangle.Width -= split.Width;
                            DestRectangle.Width -= split.Width;
                        }
                        else
                        {
                            Width = null;
                        }
                        if (split.Height > 0)
                        {
                            Height = new Bitmap(oPng.Width, split.Height);
                            graph = Graphics.FromImage(Height);
                            graph.Clear(Color.Transparent);
                            graph.DrawImage(oPng, new Rectangle(0, 0, oPng.Width, split.Height), new Rectangle(0, OpngH - split.Height, oPng.Width, split.Height), GraphicsUnit.Pixel);
                            SrcRectangle.Height -= split.Height;
                            DestRectangle.Height -= split.Height;
                        }
                        else
                        {
                            Height = null;
                        }
                        Middle = new Bitmap(SrcRectangle.Width, SrcRectangle.Height);
                        graph = Graphics.FromImage(Middle);
                        graph.Clear(Color.Transparent);
                        graph.DrawImage(oPng, new Rectangle(0, 0, SrcRectangle.Width, SrcRectangle.Height), SrcRectangle, GraphicsUnit.Pixel);
                        graph = Graphics.FromImage(DestBitmap);
                        if (Left != null && Left.Height > 0 && Left.Width > 0)
                            graph.DrawImage(Left, new Rectangle(0, 0, split.Left, DestBitmap.Height), new Rectangle(0, 0, split.Left, Left.Height), GraphicsUnit.Pixel);
                        if (Top != null && Top.Height > 0 && Top.Width > 0)
                            graph.DrawImage(Top, new Rectangle(0, 0, oPng.Width, split.Top), new Rectangle(0, 0, Top.Width, split.Top), GraphicsUnit.Pixel);
                        if (Width != null && Width.Height > 0 && Width.Width > 0)
                            graph.DrawImage(Width, new Rectangle(DestBitmap.Width - split.Width, 0, split.Width, DestBitmap.Height), new Rectangle(0, 0, split.Width, Width.Height), GraphicsUnit.Pixel);
                        if (Height != null && Height.Height > 0 && Height.Width > 0)
                            graph.DrawImage(Height, new Rectangle(0, DestBitmap.Height - split.Height, oPng.Width, split.Height), new Rectangle(0, 0, Height.Width, split.Height), GraphicsUnit.Pixel);
                        graph.DrawImage(Middle, DestRectangle, new Rectangle(0, 0, Middle.Width, Middle.Height), GraphicsUnit.Pixel);
                        return DestBitmap;
                    }
                    return DestBitmap;
                }
            }
            return null;
        }
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Press, move, release and leave below follow the same drag and hover rules as in
            // PNGForm.
            if (e.Button == MouseButtons.Left)
            {
                if (OnCheckMouseEnter(e.Location))
                {
                    bPntMouseDown = true;
                    ptMouseDown = this.PointToScreen(e.Location);
                }
            }
            base.OnMouseDown(e);
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (bPntMouseDown)
            {
                var ptMouse = this.PointToScreen(e.Location);
                if (ptMouse != ptMouseDown)
                {
                    MoveByMouse(ptMouse);
                    m_MouseState = MouseAction.MouseLeave;
                }
            }
            else
            {
                MouseAction mouseAction;
                if (ClientRectangle.Contains(e.Location))
                    mouseAction = MouseAction.MouseEnter;
                else
                    mouseAction = MouseAction.MouseLeave;
                if (mouseAction != m_MouseState)
                {
                    m_MouseState = mouseAction;
                }
            }
            base.OnMouseMove(e);
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (bPntMouseDown)
            {
                if (OnCheckMouseEnter(e.Location))
                {
                    EndMouseMove(this.PointToScreen(e.Location));
                }
                bPntMouseDown = false;
            }
            base.OnMouseUp(e);
        }
        protected override void OnMouseLeave(EventArgs e)
        {
            bPntMouseDown = false;
            if (MouseButtons == MouseButtons.None)
            {
                m_MouseState = MouseAction.MouseLeave;
            }
            base.OnMouseLeave(e);
        }
        protected override void OnResize(EventArgs e)
        {
            // Unlike PNGForm, this queues a repaint instead of painting at once, so several
            // resizes in a row can merge into one paint.
            this.Invalidate();
            base.OnResize(e);
        }



        /// <summary>
        /// Shows the bitmap as the window's background at the given opacity (255 is opaque).
        /// </summary>
        public void SetPngBackground(Bitmap bitmap, byte opacity)
        {
            ImagBK = bitmap;
            base.BackgroundImage = bitmap;
            // Same opacity mapping as in PNGForm: 255 is fully opaque and 0 is fully transparent.
            this.Opacity = opacity / 255.0;
        }

        /// <summary>
        /// Whether showing the window activates it; an inactive image window stays behind the
        /// form it belongs to.
        /// </summary>
        public bool Active { get; set; }

        protected override bool ShowWithoutActivation
        {
            // WinForms reads this when the window is shown, so Active must be set before Show;
            // with the default false, showing the window does not activate it.
            get { return !Active; }
        }
        protected override CreateParams CreateParams
        {
            get
            {
                // Win32 extended window style value for WS_EX_TRANSPARENT.
                const int WS_EX_TRANSPARENT = 0x20;
                CreateParams cp = base.CreateParams;
                // CreateParams is read when the window handle is created, so this style is in
                // place from creation; the flag is ORed in so extended styles from the base class
                // are kept.
                cp.ExStyle |= WS_EX_TRANSPARENT;
                return cp;
            }
        }
    }
}
