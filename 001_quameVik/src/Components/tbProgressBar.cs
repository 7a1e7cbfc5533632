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
  /// The designer attaches ValueChanged when the control is double-clicked.
  /// </summary>
  [DefaultEvent("ValueChanged")]
    public class tbProgressBar : Control
    {    
        System.Timers.Timer barBlock;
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
        private bool _tbIsWaiting;
        private Image _WaitImage;

        private EventHandler EventHandlerValueChanged;
        private EventHandler EventHandlerMaxChanged;
        private EventHandler EventHandlerMinChanged;

        public tbProgressBar()
        {
          // UserPaint with DoubleBuffer makes the control draw itself through OnPaint into an
          // off-screen buffer, which avoids flicker on the frequent Invalidate calls.
          this.SetStyle(ControlStyles.ContainerControl | ControlStyles.UserPaint | ControlStyles.DoubleBuffer, true);
           // System.Timers.Timer raises Elapsed on a thread-pool thread, because no
           // SynchronizingObject is set here.
           barBlock = new System.Timers.Timer();
           barBlock.Enabled = true;
           // Tick length in milliseconds; together with the counter limit of 20 it sets the
           // waiting-mode repaint rate.
           barBlock.Interval = 50;
           barBlock.Elapsed += this.EventhandlerXXXXtimerbarBlockTimer;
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
                // Out-of-range input is clamped, never rejected. With Minimum 0 and Maximum 100,
                // setting 150 stores 100 and setting -5 stores 0.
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

                // ValueChanged is raised on every assignment, even when clamping leaves the stored
                // value unchanged, and it is passed null instead of EventArgs.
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
                // The maximum is kept at 1 or more, so a range of 0 to Maximum is never empty.
                if (value < 1)
                {
                  this._Maximum = 1; ;
                }
                else
                {
                    this._Maximum = value;
                }


                // Minimum is pulled down before Value is checked, so the rule Minimum <= Value <=
                // Maximum still holds. Neither Minimum nor Value raises its own change event when
                // it is moved here.
                if (this._Minimum > this._Maximum)
                {
                    this._Minimum = _Maximum;
                }
                // Lowering Maximum from 100 to 40 while Value is 70 leaves Value at 40, and
                // ValueChanged is not raised.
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
                // The minimum is never negative, so Value is never below 0.
                if (value < 0)
                {
                  this._Minimum = 0;
                }
                else
                {
                    this._Minimum = value;
                }

                // A minimum above the current maximum pushes the maximum up to the same value. For
                // example, Minimum 200 with Maximum 100 gives both 200. MaxChanged is not raised
                // here.
                if (this._Minimum > this._Maximum)
                {
                    this._Maximum = _Minimum;
                }
                // Value is raised to the new minimum without raising ValueChanged.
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
        /// Setting this does not repaint directly. The timer repaints the control while the flag is
        /// true.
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
        /// <summary>
        /// Runs on every tick while the timer is enabled, but only counts while waiting. The
        /// counter goes 0 to 20 and repaints on the tick after it reaches 20, so one repaint every
        /// 21 ticks: at the 50 ms interval that is about 1050 ms between repaints.
        /// </summary>
        private void EventhandlerXXXXtimerbarBlockTimer(object sender, ElapsedEventArgs e)
        {
            if (_tbIsWaiting == true)
            {
        
                // The counter is not reset when waiting is turned off, so a later wait resumes
                // from the count it last reached.
                if (wait1 == 20)
                {
                    wait1 = 0;
                    Invalidate();

                }
                else
                {
                    wait1++;
                }
            
       
            }
        }

        private void DrawBackgroundAero(Graphics g)
        {
        }

        private void DrawBackgroundClassic(Graphics g)
        {
        }

        private void DrawBackgroundClassicNoStyle(Graphics g)
        {
        }

        private void DrawBackgroundGlass(Graphics g)
        {
        }

        private void DrawProgressBarAero(Graphics g)
        {
        }

        private void DrawProgressBarClassic(Graphics g)
        {
        }

        private void DrawProgressBarGlass(Graphics g)
        {
        }

        private void DrawProgressBarWithGlow(Graphics g)
        {
        }

        private void DrawProgressBarWithGlowAndWaitText(Graphics g)
        {
        }

        private void DrawProgressBarWithGlowAndWaitTextAndCoolImage(
          Graphics g,
          RectangleF rect)
        {
        }

        private GraphicsPath RoundRect(RectangleF r, float x, float y, float x2, float y2)
        {
            return new GraphicsPath();
        }

        private bool NoVisualStyles()
        {

          return true;
        }
        protected override void OnPaint(PaintEventArgs e)
        {
        }
        #region 演示事件
        /// <summary>
        /// Explicit add and remove keep the handlers in the private delegate fields that the
        /// property setters invoke.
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
