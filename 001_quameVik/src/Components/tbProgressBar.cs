/*
 * Draws a custom Windows Forms progress bar whose done part is the share of Value between Minimum
 * and Maximum, with an optional status or percentage text and a moving wait block. The range
 * setters keep Minimum <= Value <= Maximum after every assignment, and each visual property change
 * calls Invalidate, so all drawing happens in OnPaint. OnPaint picks a flat look when the
 * application does not render with visual styles and a rounded gradient look otherwise, then lays
 * the glow, the text and the wait block on top. A background timer matters only while tbIsWaiting
 * is set, when it periodically sends Invalidate to the UI thread.
 */
using System;

namespace quameVik.Components
{
  using System.Timers;
  using System.Windows.Forms;
  using System.Windows.Forms.Design;
  using System.ComponentModel.Design;
  using System.Drawing;
  using System.Drawing.Drawing2D;
  using System.ComponentModel;

  /// <summary>
  /// DefaultEvent makes the Windows Forms designer create a ValueChanged handler when the control
  /// is double-clicked.
  /// </summary>
  [DefaultEvent("ValueChanged")]
    public class tbProgressBar : Control
    {    
        /// <summary>
        /// Raises Elapsed every 50 ms on a thread-pool thread because it has no
        /// SynchronizingObject, so its handler must not touch the control directly.
        /// </summary>
        System.Timers.Timer barBlock;
        /// <summary>
        /// Count of timer ticks since the last wait repaint; only the timer handler reads and
        /// writes it, cycling from 0 to 20.
        /// </summary>
        int wait1;
        private long _Value;
        private long _Maximum = 100;
        private long _Minimum;
        private string _StateText;
        private ContentAlignment _StateTextLocation;
        private bool _AutoProgressText;
        private bool _AutoProgressCenter;
        private Color _ProgressColor;
        private Color _HighlightColor;
        private Color _BackgroundColor;
        /// <summary>
        /// Read by both the timer handler on another thread and the painter; setting it does not
        /// repaint by itself.
        /// </summary>
        private bool _tbIsWaiting;
        /// <summary>
        /// When not null it is drawn as the moving wait block, and its pixel width sets the block
        /// width; otherwise a translucent block is used.
        /// </summary>
        private Image _WaitImage;

        /// <summary>
        /// Backing delegates for the custom event accessors at the end, so the setters can raise
        /// them directly; each is raised with null EventArgs.
        /// </summary>
        private EventHandler EventHandlerValueChanged;
        private EventHandler EventHandlerMaxChanged;
        private EventHandler EventHandlerMinChanged;

        public tbProgressBar()
        {
          // UserPaint hands all drawing to OnPaint, and DoubleBuffer paints off-screen first so
          // the repeated timer repaints do not flicker.
          this.SetStyle(ControlStyles.ContainerControl | ControlStyles.UserPaint | ControlStyles.DoubleBuffer, true);
           barBlock = new System.Timers.Timer();
           barBlock.Enabled = true;
           barBlock.Interval = 50;
           // Enabled from construction on; each elapsed event does nothing unless tbIsWaiting is
           // true.
           barBlock.Elapsed += this.EventhandlerXXXXtimerbarBlockTimer;
           // The defaults named by the DefaultValue attributes below.
           this._ProgressColor = Color.FromArgb(0, 211, 40);
           this._HighlightColor = Color.White;
           this._BackgroundColor = Color.FromArgb(201, 201, 201);
           this._AutoProgressText = true;
           this._AutoProgressCenter = true;
           this._StateTextLocation = ContentAlignment.MiddleCenter;
        }

        /// <summary>
        /// The share of the range that is done, 0 to 1.
        /// </summary>
        private float Fraction
        {
            get
            {
                // Maximum is at least 1 and Minimum at least 0, but the setters may make them
                // equal, so a zero range returns 0 instead of dividing by zero. Example: Minimum
                // 20, Maximum 120, Value 70 gives 50 / 100 = 0.5.
                long range = _Maximum - _Minimum;
                return range <= 0 ? 0f : (float)(_Value - _Minimum) / range;
            }
        }

        private Rectangle BarBounds
        {
            // One pixel narrower and shorter than the client area so a border drawn along Right
            // and Bottom stays visible; the floor of 1 keeps every rectangle built from it
            // non-empty, which LinearGradientBrush needs.
            get { return new Rectangle(0, 0, Math.Max(1, this.Width - 1), Math.Max(1, this.Height - 1)); }
        }

        private Rectangle ProgressBounds
        {
            get
            {
                Rectangle r = BarBounds;
                // Width is truncated, not rounded. Example: a control 201 pixels wide gives a bar
                // width of 200, and with Fraction 0.333 that is 66.6, drawn as 66.
                return new Rectangle(r.X, r.Y, (int)(r.Width * Fraction), r.Height);
            }
        }

        [
        Category("ProgressBar"), 
        Description("当前进度值."),
        DefaultValue(0)
        ]
        public long Value
        {
            get
            {
                return this._Value;
            }
            set
            {
                // Clamps into [Minimum, Maximum]. Example: with Minimum 0 and Maximum 100, setting
                // 150 stores 100 and setting -5 stores 0.
                if(value > _Maximum)
                {
                    this._Value = _Maximum;
                }
                else if(value < _Minimum)
                {
                    this._Value = _Minimum;
                }
                else
                {
                    this._Value = value;
                }

                this.Invalidate();

                // Raised on every assignment, even when the stored value does not change, and
                // after clamping so handlers read the stored value.
                if(EventHandlerValueChanged != null)
                {
                  EventHandlerValueChanged(this, null);
                }
            }
        }
        [
        Category("ProgressBar"), 
        Description("最大值."),
        DefaultValue(100)
        ]
        public long Maximum
        {
            get
            {
                return this._Maximum;
            }
            set
            {
                // Values below 1 become 1, so the top of the range never drops under 1.
                if (value < 1)
                {
                  this._Maximum = 1; ;
                }
                else
                {
                    this._Maximum = value;
                }


                // Keeps Minimum <= Value <= Maximum after a lower maximum. Example: Minimum 50,
                // Value 80, setting Maximum 30 leaves all three at 30. These adjustments raise
                // neither MinChanged nor ValueChanged.
                if (this._Minimum > this._Maximum)
                {
                    this._Minimum = _Maximum;
                }
                if (this._Value > this._Maximum)
                {
                    this._Value = _Maximum;
                }

                this.Invalidate();

                if(this.EventHandlerMaxChanged != null)
                {
                    this.EventHandlerMaxChanged(this,null);
                }
            }
        }
        [
        Category("ProgressBar"), 
        Description("最小值."),
        DefaultValue(0)
        ]
        public long Minimum
        {
           get
            {
                return this._Minimum;
            }
            set
            {
                // Negative minimums become 0.
                if (value < 0)
                {
                  this._Minimum = 0;
                }
                else
                {
                    this._Minimum = value;
                }

                // Mirrors the Maximum setter: a higher minimum pushes Maximum and Value up.
                // Example: Maximum 100, Value 10, setting Minimum 150 makes all three 150, and
                // Fraction then reads 0.
                if (this._Minimum > this._Maximum)
                {
                    this._Maximum = _Minimum;
                }
                if (this._Value < this._Minimum)
                {
                    this._Value = _Minimum;
                }

                this.Invalidate();

                if(this.EventHandlerMinChanged != null)
                {
                    this.EventHandlerMinChanged(this,null);
                }
            }
        }
        [
        Category("ProgressBar"), 
        Description("状态信息."),
        DefaultValue(0)
        ]
        public string StateText
        {
            get
            {
                return this._StateText;
            }
            set
            {
                this._StateText = value;
                this.Invalidate();
            }
        }
        [
        Category("ProgressBar"),
        Description("状态信息文本对齐方式"),
        DefaultValue(typeof (ContentAlignment), "ContentAlignment.MiddleCenter")
        ]
        public ContentAlignment StateTextTextAlign
        {
            get
            {
                return this._StateTextLocation;
            }
            set
            {
                // Used only when the text is not centred in the done part; see
                // DrawProgressBarWithGlowAndWaitText.
                this._StateTextLocation = value;
                this.Invalidate();
            }
        }
        [
        Category("ProgressBar"),
        Description("是否自动显示当前进度百分比"),
        DefaultValue(true),
        Browsable(true)
        ]
        public bool AutoProgressText
        {
            get
            {
              return _AutoProgressText;
            }
            set
            {
                // When true and StateText is null or empty, the painter shows the rounded
                // percentage instead.
                _AutoProgressText = value;
                this.Invalidate();
            }
        }
        [
        Category("ProgressBar"),
        Description("显示的文字是否显示在进度中间，而不是整个进度条中间"),
        DefaultValue(true),
        Browsable(true)
        ]
        public bool AutoProgressCenter
        {

            get
            {
              return this._AutoProgressCenter;
            }
            set
            {
              // Centring in the done part happens only when that part is wider than the measured
              // text; otherwise the text falls back to StateTextTextAlign over the whole bar.
              this._AutoProgressCenter = value;
              this.Invalidate();
            }
        }
        [
        Category("ProgressBar"), 
        Description("The color for the progress bar.210, 000, 000 = Red\n210, 202, 000 = Yellow\n000, 163, 211 = Blue\n000, 211, 040 = Green\n"),
        DefaultValue(typeof (Color), "0, 211, 40")
        ]
        public Color ProgressColor
        {
            get
            {
                return this._ProgressColor;
            }
            set
            {
                this._ProgressColor = value;
                this.Invalidate();
            }
        }
        [
        Category("ProgressBar"),
        Description("The color of the highlights."),
        DefaultValue(typeof (Color), "White")
        ]
        public Color HighlightColor
        {
            get
            {
               return this._HighlightColor;
            }
            set
            {
                this._HighlightColor = value;
                this.Invalidate();
            }
        }
        [
        Category("ProgressBar"), 
        Description("The color of the background."),
        DefaultValue(typeof (Color), "201,201,201")
        ]
        public Color BackgroundColor
        {
            get
            {
               return this._BackgroundColor;
            }
            set
            {
                this._BackgroundColor = value;
                this.Invalidate();
            }
        }
        /// <summary>
        /// Setting it does not call Invalidate, so the change shows at the next repaint, which the
        /// timer requests while waiting.
        /// </summary>
        public bool tbIsWaiting{
          get
          {
            return _tbIsWaiting;
          }
          set
          {
            _tbIsWaiting=value;
          }
        }
        private void EventhandlerXXXXtimerbarBlockTimer(object sender, ElapsedEventArgs e)
        {
            // Runs on a thread-pool thread, not the UI thread.
            if (_tbIsWaiting == true)
            {
        
                // Wait1 climbs from 0 to 20 over 20 ticks and the 21st tick resets it, so at 50 ms
                // a tick the wait block is repainted about every 1050 ms.
                if (wait1 == 20)
                {
                    wait1 = 0;
                    // BeginInvoke needs a window handle, so nothing is queued before the handle
                    // exists; it posts Invalidate to the UI thread without blocking the timer
                    // thread.
                    if (IsHandleCreated)
                    {
                        BeginInvoke(new MethodInvoker(Invalidate));
                    }

                }
                else
                {
                    wait1++;
                }
            
       
            }
        }

        /// <summary>
        /// Rounded background from BackgroundColor (lighter at the top) with a darker border.
        /// </summary>
        private void DrawBackgroundAero(Graphics g)
        {
            Rectangle r = BarBounds;
            // The vertical gradient runs from a lighter BackgroundColor at the top to
            // BackgroundColor at the bottom, and the using blocks dispose all three GDI+ objects.
            using (GraphicsPath path = RoundRect(r, 3, 3, 3, 3))
            using (LinearGradientBrush brush = new LinearGradientBrush(r, ControlPaint.Light(_BackgroundColor), _BackgroundColor, LinearGradientMode.Vertical))
            using (Pen pen = new Pen(ControlPaint.Dark(_BackgroundColor)))
            {
                g.FillPath(brush, path);
                g.DrawPath(pen, path);
            }
        }

        /// <summary>
        /// Flat BackgroundColor with a darker one-pixel border.
        /// </summary>
        private void DrawBackgroundClassic(Graphics g)
        {
            DrawBackgroundClassicNoStyle(g);
            using (Pen pen = new Pen(ControlPaint.Dark(_BackgroundColor)))
            {
                g.DrawRectangle(pen, BarBounds);
            }
        }

        private void DrawBackgroundClassicNoStyle(Graphics g)
        {
            using (SolidBrush brush = new SolidBrush(_BackgroundColor))
            {
                // Fills ClientRectangle rather than BarBounds, so no unpainted strip is left
                // outside the border at the right and bottom edges.
                g.FillRectangle(brush, this.ClientRectangle);
            }
        }

        /// <summary>
        /// Aero background with a light glass band over its upper half.
        /// </summary>
        private void DrawBackgroundGlass(Graphics g)
        {
            DrawBackgroundAero(g);
            Rectangle r = BarBounds;
            // Inset one pixel inside the border and half the bar tall; alpha 60 lets the
            // background show through.
            Rectangle top = new Rectangle(r.X + 1, r.Y + 1, Math.Max(1, r.Width - 2), Math.Max(1, r.Height / 2));
            using (SolidBrush brush = new SolidBrush(Color.FromArgb(60, _HighlightColor)))
            {
                g.FillRectangle(brush, top);
            }
        }

        /// <summary>
        /// Done part as a rounded ProgressColor gradient.
        /// </summary>
        private void DrawProgressBarAero(Graphics g)
        {
            Rectangle r = ProgressBounds;
            // An empty done part, from Fraction 0 or a zero range, draws nothing.
            if (r.Width < 1)
            {
                return;
            }
            using (GraphicsPath path = RoundRect(r, 3, 3, 3, 3))
            using (LinearGradientBrush brush = new LinearGradientBrush(BarBounds, ControlPaint.Light(_ProgressColor), _ProgressColor, LinearGradientMode.Vertical))
            {
                g.FillPath(brush, path);
            }
        }

        /// <summary>
        /// Done part as a flat ProgressColor block inside the border.
        /// </summary>
        private void DrawProgressBarClassic(Graphics g)
        {
            Rectangle r = ProgressBounds;
            // Below 2 pixels the inset block would be zero wide.
            if (r.Width < 2)
            {
                return;
            }
            using (SolidBrush brush = new SolidBrush(_ProgressColor))
            {
                // Shifted one pixel right and down so it sits inside the border drawn by
                // DrawBackgroundClassic.
                g.FillRectangle(brush, new Rectangle(r.X + 1, r.Y + 1, r.Width - 1, Math.Max(1, r.Height - 1)));
            }
        }

        /// <summary>
        /// Rounded gradient done part with the glow on top.
        /// </summary>
        private void DrawProgressBarGlass(Graphics g)
        {
            DrawProgressBarAero(g);
            DrawProgressBarWithGlow(g);
        }

        /// <summary>
        /// HighlightColor glow over the upper half of the done part.
        /// </summary>
        private void DrawProgressBarWithGlow(Graphics g)
        {
            Rectangle r = ProgressBounds;
            // Both limits keep the glow rectangle non-empty: width - 1 and height / 2 must each be
            // at least 1.
            if (r.Width < 2 || r.Height < 2)
            {
                return;
            }
            Rectangle glow = new Rectangle(r.X + 1, r.Y + 1, r.Width - 1, r.Height / 2);
            // Fades from alpha 150 at the top of the done part to alpha 20 at its middle.
            using (LinearGradientBrush brush = new LinearGradientBrush(glow, Color.FromArgb(150, _HighlightColor), Color.FromArgb(20, _HighlightColor), LinearGradientMode.Vertical))
            {
                g.FillRectangle(brush, glow);
            }
        }

        /// <summary>
        /// The glow plus the text: StateText, else the percentage when AutoProgressText. With
        /// AutoProgressCenter the text is centred in the done part, otherwise aligned by
        /// StateTextTextAlign in the whole bar.
        /// </summary>
        private void DrawProgressBarWithGlowAndWaitText(Graphics g)
        {
            // Runs for both looks, so the glow lies over the flat and the rounded done part alike.
            DrawProgressBarWithGlow(g);
            string text = _StateText;
            if (string.IsNullOrEmpty(text) && _AutoProgressText)
            {
                // Example: Fraction 0.456 becomes 45.6, rounded to 46 and shown as "46%". A
                // StateText that is not empty always wins over the percentage.
                text = ((int)Math.Round(Fraction * 100)) + "%";
            }
            if (string.IsNullOrEmpty(text))
            {
                return;
            }
            Rectangle area = BarBounds;
            ContentAlignment align = _StateTextLocation;
            // The text is measured with the control font, so the check uses the same font that
            // DrawText draws with below.
            if (_AutoProgressCenter && ProgressBounds.Width > TextRenderer.MeasureText(text, this.Font).Width)
            {
                area = ProgressBounds;
                align = ContentAlignment.MiddleCenter;
            }
            // ForeColor is the text colour, and the chosen alignment is passed to
            // GuiHelper.CreateTextFormatFlags.
            TextRenderer.DrawText(g, text, this.Font, area, this.ForeColor, GuiHelper.CreateTextFormatFlags(align, true));
        }

        /// <summary>
        /// While waiting: the wait image (or a light block a fifth of the bar wide) moves along
        /// the bar, one step per repaint of the timer.
        /// </summary>
        private void DrawProgressBarWithGlowAndWaitTextAndCoolImage(
          Graphics g,
          RectangleF rect)
        {
            // Outside wait mode nothing is drawn here.
            if (!_tbIsWaiting)
            {
                return;
            }
            float blockWidth = _WaitImage != null ? _WaitImage.Width : rect.Width / 5;
            float travel = rect.Width + blockWidth;
            // Position comes from the clock, not from wait1: TickCount / 50 gives 50 ms steps and
            // % 60 a 3-second cycle, sliding the block from fully left of rect to fully right.
            // Example: rect 0..200, no image, block 40 wide, travel 240; step 30 gives x = -40 +
            // 240 * 30 / 60 = 80.
            float x = rect.X - blockWidth + (travel * ((Environment.TickCount / 50) % 60) / 60f);
            RectangleF block = new RectangleF(x, rect.Y, blockWidth, rect.Height);
            // The clip hides the part of the block outside the bar at the start and end of its
            // travel, and ResetClip restores full drawing for base.OnPaint.
            g.SetClip(rect);
            if (_WaitImage != null)
            {
                g.DrawImage(_WaitImage, block);
            }
            else
            {
                using (SolidBrush brush = new SolidBrush(Color.FromArgb(120, _HighlightColor)))
                {
                    g.FillRectangle(brush, block);
                }
            }
            g.ResetClip();
        }

        /// <summary>
        /// Rounded rectangle with the corner radii top-left x, top-right y, bottom-right x2 and
        /// bottom-left y2; a radius of 0 keeps that corner square.
        /// </summary>
        private GraphicsPath RoundRect(RectangleF r, float x, float y, float x2, float y2)
        {
            // Arcs go clockwise: 180 to 270 degrees is top-left, 270 to 360 top-right, 0 to 90
            // bottom-right and 90 to 180 bottom-left, each in a box twice the radius; GraphicsPath
            // joins consecutive segments with straight lines, which form the sides.
            GraphicsPath path = new GraphicsPath();
            // A zero-length line adds just the corner point, so the neighbouring sides meet there
            // at a square corner.
            if (x > 0) path.AddArc(r.X, r.Y, x * 2, x * 2, 180, 90); else path.AddLine(r.X, r.Y, r.X, r.Y);
            if (y > 0) path.AddArc(r.Right - y * 2, r.Y, y * 2, y * 2, 270, 90); else path.AddLine(r.Right, r.Y, r.Right, r.Y);
            if (x2 > 0) path.AddArc(r.Right - x2 * 2, r.Bottom - x2 * 2, x2 * 2, x2 * 2, 0, 90); else path.AddLine(r.Right, r.Bottom, r.Right, r.Bottom);
            if (y2 > 0) path.AddArc(r.X, r.Bottom - y2 * 2, y2 * 2, y2 * 2, 90, 90); else path.AddLine(r.X, r.Bottom, r.X, r.Bottom);
            // Closing the figure adds the left side from the bottom-left corner back to the start.
            path.CloseFigure();
            return path;
        }

        /// <summary>
        /// True when the application does not draw with visual styles (classic look).
        /// </summary>
        private bool NoVisualStyles()
        {
            return !Application.RenderWithVisualStyles;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            // Antialiasing smooths the rounded paths.
            g.SmoothingMode = SmoothingMode.AntiAlias;
            // Classic gives a flat background with a border and a flat done part; otherwise the
            // glass background and the rounded gradient done part are used.
            if (NoVisualStyles())
            {
                DrawBackgroundClassic(g);
                DrawProgressBarClassic(g);
            }
            else
            {
                DrawBackgroundGlass(g);
                DrawProgressBarAero(g);
            }
            // Drawn after the done part so the glow and text lie on top, with the wait block last
            // over everything.
            DrawProgressBarWithGlowAndWaitText(g);
            DrawProgressBarWithGlowAndWaitTextAndCoolImage(g, BarBounds);
            // base.OnPaint raises the Paint event, so handlers attached to Paint draw above the
            // bar.
            base.OnPaint(e);
        }
        #region 演示事件
        /// <summary>
        /// Removing a handler that was never added leaves the delegate unchanged.
        /// </summary>
        public event EventHandler ValueChanged
        {
            add
            {
                this.EventHandlerValueChanged += value;
            }
            remove
            {
                this.EventHandlerValueChanged -= value;
            }
        }
        public event EventHandler MinChanged
        {
            add
            {
                this.EventHandlerMinChanged += value;
            }
            remove
            {
                this.EventHandlerMinChanged -= value;
            }
        }
        public event EventHandler MaxChanged
        {
            add
            {
                this.EventHandlerMaxChanged += value;
            }
            remove
            {
                this.EventHandlerMaxChanged -= value;
            }
        }
        #endregion
    }
}
