/*
 * Backs a custom vertical scrollbar. Its integer Value, clamped to Minimum..Maximum when set, is
 * the state other code reads, and each real change raises Scroll and then ValueChanged. Mouse
 * handlers turn a pointer y into a thumb top, clamp it to the track with SetThumbTop, and map that
 * top onto the range with GetValueForThumbPosition. A left press starts tmrMain, whose ticks step
 * Value by SmallChange towards the pressed side until an end is reached or the button is released.
 * Both SetThumbTop and GetValueForThumbPosition subtract ScrollingThumbSize from the client
 * height, so the thumb height from ThumbLocation must be current first.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Drawing;
using System.Runtime.CompilerServices;
using quameVik.Components.Design;

namespace quameVik.Components
{
    [Designer(typeof(tbVerticalScrollbarDesigner)), DesignerGenerated()]
    public partial class tbVerticalScrollbar : UserControl
    {
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Stored as given; the getter passes it through ToStdColor.
        /// </summary>
        protected Color mChannelColor;
        private Image _tbBackgroundImage;
        private Image _tbBackgroundImage2;
        /// <summary>
        /// Only Value is clamped, and only against these bounds when it is set, so changing Minimum
        /// or Maximum later does not move a Value that is already stored.
        /// </summary>
        protected int mLargeChange;
        protected int mSmallChange;
        protected int mMinimum;
        protected int mMaximum;
        protected int mValue;
        /// <summary>
        /// Thumb height in pixels, updated only in ThumpLocation; until then it is 0 and the track
        /// spans the whole client height.
        /// </summary>
        private int ScrollingThumbSize;
        /// <summary>
        /// The y of the last left press; the timer compares it with the thumb to choose the step
        /// direction.
        /// </summary>
        private int _mousePosition;
        /// <summary>
        /// Top edge of the thumb in client pixels; every assignment goes through SetThumbTop, so it
        /// stays within the track.
        /// </summary>
        protected int mThumbTop;
        /// <summary>
        /// Distance from the thumb top to the grab point, set on the press so that drags keep the
        /// thumb under the pointer.
        /// </summary>
        private int _mouseOffset;
        protected bool mAutoSize;
        private bool _bolMouseOver;
        /// <summary>
        /// True from a left press until release or until the timer reaches an end; the timer stops
        /// itself only while this is set.
        /// </summary>
        private bool _bolMouseDown;
        private tbSplitStructure ThumbSize;
        private tbSplitStructure _tbSplitStructureItem;
        /// <summary>
        /// Backing delegates for the Scroll and ValueChanged events, both invoked from the Value
        /// setter.
        /// </summary>
        private EventHandler ScrollEvent;
        private EventHandler ValueChangedEvent;

        // UserControl 重写以清理组件列表。
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Windows 窗体设计器所必需的
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
        }

        /// <summary>
        /// Auto-repeat timer, started on a left press and stopped by OnMouseUp or by tmrMain_Tick
        /// at an end of the range.
        /// </summary>
        internal virtual Timer tmrMain
        {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        public event EventHandler Scroll
        {
            add { ScrollEvent += value; }
            remove { ScrollEvent -= value; }
        }

        public event EventHandler ValueChanged
        {
            add { ValueChangedEvent += value; }
            remove { ValueChangedEvent -= value; }
        }

        public tbVerticalScrollbar()
        {
            InitializeComponent();

            // Maximum starts at 100 while Minimum and Value stay 0, giving a range of 0 to 100.
            Maximum = 100;
        }

        /// <summary>
        /// The page size: it sets the thumb's share of the track and how far before Maximum the
        /// downward auto-repeat stops.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Behavior"), DefaultValue(false), Description("LargeChange")]
        public int LargeChange
        {
            get
            {
                return mLargeChange;
            }
            set
            {
                mLargeChange = value;
            }
        }

        /// <summary>
        /// Step used by right-clicks and by each timer tick.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Behavior"), DefaultValue(false), Description("SmallChange")]
        public int SmallChange
        {
            get
            {
                return mSmallChange;
            }
            set
            {
                mSmallChange = value;
            }
        }

        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Behavior"), DefaultValue(false), Description("Minimum")]
        public int Minimum
        {
            get
            {
                return mMinimum;
            }
            set
            {
                mMinimum = value;
            }
        }

        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Behavior"), DefaultValue(false), Description("Maximum")]
        public int Maximum
        {
            get
            {
                return mMaximum;
            }
            set
            {
                mMaximum = value;
            }
        }

        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Behavior"), DefaultValue(false), Description("Value")]
        public int Value
        {
            get
            {
                return mValue;
            }
            set
            {
                // The value is clamped to Minimum..Maximum; Scroll and ValueChanged are raised
                // when it changes.
                int newValue = Math.Max(mMinimum, Math.Min(mMaximum, value));
                // The comparison uses the clamped value, so setting a value past the end Value
                // already sits on raises no events: Value 100 with Maximum 100, set to 105, stays
                // silent.
                if (newValue != mValue)
                {
                    mValue = newValue;
                    // Scroll fires before ValueChanged, and handlers of both already see the new
                    // value stored.
                    if (ScrollEvent != null)
                    {
                        ScrollEvent(this, EventArgs.Empty);
                    }
                    if (ValueChangedEvent != null)
                    {
                        ValueChangedEvent(this, EventArgs.Empty);
                    }
                }
            }
        }

        [EditorBrowsableAttribute(EditorBrowsableState.Always), Browsable(true), Category("Skin"), DefaultValue(false), Description("Channel Color")]
        public Color ChannelColor
        {
            get
            {
                return mChannelColor.ToStdColor();
            }
            set
            {
                mChannelColor = value;
            }
        }

        /// <summary>
        /// The getter returns true whatever is set; a set value is kept in mAutoSize and does not
        /// change the result.
        /// </summary>
        public override bool AutoSize
        {
            get
            {
                return true;
            }
            set
            {
                mAutoSize = value;
            }
        }

        public Image tbBackgroundImage
        {
            get
            {
                return _tbBackgroundImage;
            }
            set
            {
                _tbBackgroundImage = value;
            }
        }

        /// <summary>
        /// After the base painting, fills the whole client area with one solid colour.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            PaintEventArgs paintEventArgs = e;

            // draw the background
            paintEventArgs.Graphics.FillRectangle(new SolidBrush(Color.FromArgb(255, 255, 100)), ClientRectangle);
        }

        /// <summary>
        /// Recomputes the thumb height for the current size and range, moves the thumb top to the
        /// pointer y and derives Value from that top.
        /// </summary>
        private void ThumpLocation(object sender, MouseEventArgs e)
        {
            ScrollingThumbSize = ThumbLocation(ClientRectangle, Maximum).Height;
            mThumbTop = SetThumbTop(e.Y);

            Value = GetValueForThumbPosition(mThumbTop);
        }

        /// <summary>
        /// A left press focuses the control, starts auto-repeat, jumps the thumb under the pointer
        /// and sets Value from it; a right press steps Value down by SmallChange once.
        /// </summary>
        private void OnMouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                Focus();
                _bolMouseDown = true;
                tmrMain.Start();
                _mousePosition = e.Y;

                // A click outside the thumb centres the thumb on the click; a click inside
                // keeps the mouse near the thumb's middle, for example half of a 40-high thumb is
                // 20.
                if (!(_mousePosition > mThumbTop && _mousePosition < (mThumbTop + ScrollingThumbSize)))
                {
                    _mouseOffset = ScrollingThumbSize / 2;
                }
                else
                {
                    _mouseOffset = ScrollingThumbSize / 2;
                }

                // A 40-high thumb pressed at y 100 gets top 80; SetThumbTop then keeps it between
                // 0 and the client height minus 40.
                mThumbTop = SetThumbTop(e.Y - _mouseOffset);

                Invalidate();

                // Value is set after the thumb moves, so Scroll and ValueChanged handlers see the
                // new thumb top.
                Value = GetValueForThumbPosition(mThumbTop);
            }
            else
            if (e.Button == MouseButtons.Right)
            {
                Value += SmallChange;
            }
        }

        /// <summary>
        /// Adds position to the current Value, uses the sum as a thumb top in pixels, clamps it to
        /// the track and converts it back to a Value.
        /// </summary>
        private void MoveThumb(int position)
        {
            mThumbTop = SetThumbTop(Value + position);

            Value = GetValueForThumbPosition(mThumbTop);
        }

        /// <summary>
        /// While the left button is held, drags the thumb with the grab offset taken at the press
        /// and recomputes Value; moves with no button held change nothing.
        /// </summary>
        private void OnMouseMove(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mThumbTop = SetThumbTop(e.Y - _mouseOffset);


                Value = GetValueForThumbPosition(mThumbTop);
            }
        }

        /// <summary>
        /// Ends auto-repeat and the pressed state, then repaints.
        /// </summary>
        private void OnMouseUp(bool released)
        {
            tmrMain.Stop();
            _bolMouseDown = false;
            Invalidate();
        }

        private void tmrMain_Tick(object sender, EventArgs e)
        {
            // Every tick steps by SmallChange towards the side of the thumb that was pressed; a
            // press on the thumb itself steps nowhere.
            Value += _mousePosition > mThumbTop + ScrollingThumbSize ? SmallChange : _mousePosition < mThumbTop ? -SmallChange : 0;
            // The timer never moves mThumbTop, so the side compared here stays the one first
            // pressed.
            if (_mousePosition > mThumbTop + ScrollingThumbSize && _bolMouseDown)
            {
                // Auto-repeat stops once Value reaches or passes Maximum - LargeChange.
                if (Value >= Maximum - LargeChange)
                {
                    _bolMouseDown = false;
                    tmrMain.Stop();
                }
            }
            else if (_mousePosition < mThumbTop && _bolMouseDown)
            {
                // Auto-repeat above the thumb stops once Value reaches or passes Minimum.
                if (Value <= Minimum)
                {
                    _bolMouseDown = false;
                    tmrMain.Stop();
                }
            }
        }

        /// <summary>
        /// Assigns value to target and returns it, so an assignment can be used inside an
        /// expression.
        /// </summary>
        private static T InlineAssignHelper<T>(ref T target, T value)
        {
            target = value;
            return target;
        }

        private int GetMinimumValue()
        {
            return Minimum;
        }

        /// <summary>
        /// The thumb's rectangle: as wide as the control, as high as the share of LargeChange in
        /// the whole range (at least 10 pixels), at the current thumb top.
        /// </summary>
        private Rectangle ThumbLocation(Rectangle client, int maximum)
        {
            // The thumb's share is LargeChange out of the range plus LargeChange: a 200-high
            // client with Minimum 0, Maximum 100 and LargeChange 25 gives 200 * 25 / 125 = 40
            // pixels; Max(1, ...) keeps the divisor positive.
            int range = Math.Max(1, maximum - Minimum + LargeChange);
            int height = LargeChange > 0 ? client.Height * LargeChange / range : 0;
            // With LargeChange 0 the height floor of 10 applies, and the thumb is never taller
            // than the client area.
            height = Math.Min(client.Height, Math.Max(10, height));
            // Only the height is computed here; the top is the stored mThumbTop.
            return new Rectangle(client.X, client.Y + mThumbTop, client.Width, height);
        }

        /// <summary>
        /// The thumb top clamped to the track: 0 up to the client height minus the thumb height.
        /// </summary>
        private int SetThumbTop(int top)
        {
            // Max(0, ...) pins a thumb taller than the client at 0; with a client height of 200
            // and a 40-high thumb, tops run from 0 to 160, so 180 becomes 160 and -5 becomes 0.
            int maxTop = Math.Max(0, ClientRectangle.Height - ScrollingThumbSize);
            return Math.Max(0, Math.Min(top, maxTop));
        }

        /// <summary>
        /// The value for a thumb top: the track position scaled onto Minimum..Maximum.
        /// </summary>
        private int GetValueForThumbPosition(int top)
        {
            int track = ClientRectangle.Height - ScrollingThumbSize;
            // A thumb that fills the track leaves nothing to move, so Minimum is returned rather
            // than dividing by zero or a negative.
            if (track <= 0)
            {
                return Minimum;
            }
            // A track of 160 and a top of 80 over 0..100 give 0 + 80 * 100 / 160 = 50; the long
            // product cannot overflow int, and the integer division truncates.
            return Minimum + (int)((long)top * (Maximum - Minimum) / track);
        }
    }
}
