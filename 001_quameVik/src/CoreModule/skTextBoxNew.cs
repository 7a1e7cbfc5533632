/*
 * A composite text-box control that adds an optional search icon on the left, a clear icon on the
 * right and a title row above the inner TextBox. AdjustSize measures the text, the title and the
 * icons, then chooses the control size and computes skTitleRect, skSearchIconRect and
 * skClearIconRect. It also places mTextBox and rewrites mBorderPadding. OnPaint and the mouse
 * handlers read those rectangles, so they only reflect a layout after AdjustSize has run. Every
 * public property setter stores its value, re-runs AdjustSize and invalidates, so each change
 * re-lays out and repaints the control at once.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Text;
using System.Drawing.Imaging;
using System.Drawing.Design;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
    public class skTextBoxNew : skTextBox
    {
        #region --- Constructors ---

        /// <summary>
        /// An icon size of Size.Empty means AdjustSize takes the size from the icon image itself. A
        /// gap of 5 is set between each icon and the border and between each icon and the text.
        /// </summary>
        public skTextBoxNew()
        {
            // [核心]
            // [搜索]
            mSearchIconSize = Size.Empty;
            mSearchIconState = skImageState.OneState;
            mSearchIconAlign = skImageAlignment.Left;
            mSearchPlaceBorder = 5;
            mSearchPlaceTextbox = 5;

            // [清除]
            mClearIconSize = Size.Empty;
            mClearIconState = skImageState.OneState;
            mClearIconAlign = skImageAlignment.Left;
            mClearPlaceBorder = 5;
            mClearPlaceTextbox = 5;
            
            // [标题]
            mTitle = string.Empty;
            mTitleColor = Color.Black;
            mTitleAlign = ContentAlignment.MiddleLeft;
            // The title padding is measured in AdjustSize, so the title row is 10 pixels taller
            // than the measured title text and at least 40 pixels wider.
            mTitlePadding = new Padding(20, 5, 20, 5);
            mTitleFont = MyFont.DefaultFontButton;

            // [文本框]
            mTextBoxPadding = new Padding(0, 5, 0, 0);
            mTextBoxSize = new Size(120, 26);
        }

        #endregion

        #region --- Features ---

        /// <summary>
        /// Hidden from the designer grid. Any value set here is replaced at the end of the next
        /// unsuspended AdjustSize, which writes mBorderPadding from its own layout.
        /// </summary>
        [Browsable(false)]
        public override Padding skBorderPadding
        {
            get { return mBorderPadding; }
            set { mBorderPadding = value; AdjustSize(); Invalidate(); }
        }

        #endregion

        #region --- Search ---

        /// <summary>
        /// Explicit add/remove accessors over a private delegate field, so OnMouseUp can test
        /// whether anyone subscribed and fall back to default behaviour when no one has.
        /// </summary>
        private EventHandler mEventSearchClick;
        public event EventHandler SearchClick
        {
            add { mEventSearchClick += value; }
            remove { mEventSearchClick -= value; }
        }

        protected bool mShowSearch;
        public virtual bool skShowSearch
        {
            get { return mShowSearch; }
            set { mShowSearch = value; AdjustSize(); Invalidate(); }
        }

        protected Size mSearchIconSize;
        public virtual Size skSearchIconSize
        {
            get { return mSearchIconSize; }
            set { mSearchIconSize = value; AdjustSize(); Invalidate(); }
        }

        protected Image mSearchIcon;
        public virtual Image skSearchIcon
        {
            get { return mSearchIcon; }
            set { mSearchIcon = value; AdjustSize(); Invalidate(); }
        }

        
        protected skImageState mSearchIconState;
        public virtual skImageState skSearchIconState
        {
            get { return mSearchIconState; }
            set { mSearchIconState = value; AdjustSize(); Invalidate(); }
        }

        protected skImageAlignment mSearchIconAlign;
        public virtual skImageAlignment skSearchIconAlign
        {
            get { return mSearchIconAlign; }
            set { mSearchIconAlign = value; AdjustSize(); Invalidate(); }
        }
        
        protected int mSearchPlaceBorder;
        public virtual int skSearchPlaceBorder
        {
            get { return mSearchPlaceBorder; }
            set { mSearchPlaceBorder = value; AdjustSize(); Invalidate(); }
        }

        protected int mSearchPlaceTextbox;
        public virtual int skSearchPlaceTextbox
        {
            get { return mSearchPlaceTextbox; }
            set { mSearchPlaceTextbox = value; AdjustSize(); Invalidate(); }
        }

        /// <summary>
        /// Hit and draw area of the search icon, written by AdjustSize; Rectangle.Empty means no
        /// icon is laid out, and OnMouseMove, OnMouseUp and OnPaint all skip it then.
        /// </summary>
        protected virtual Rectangle skSearchIconRect { get; set; }
        protected virtual skMouseState skSearchIconMouseState { get; set; }

        #endregion

        #region --- Clear ---

        private EventHandler mEventClearClick;
        public event EventHandler ClearClick
        {
            add { mEventClearClick += value; }
            remove { mEventClearClick -= value; }
        }

        protected bool mShowClear;
        public virtual bool skShowClear
        {
            get { return mShowClear; }
            set { mShowClear = value; AdjustSize(); Invalidate(); }
        }

        protected Size mClearIconSize;
        public virtual Size skClearIconSize
        {
            get { return mClearIconSize; }
            set { mClearIconSize = value; AdjustSize(); Invalidate(); }
        }

        protected Image mClearIcon;
        public virtual Image skClearIcon
        {
            get { return mClearIcon; }
            set { mClearIcon = value; AdjustSize(); Invalidate(); }
        }

        protected skImageState mClearIconState;
        public virtual skImageState skClearIconState
        {
            get { return mClearIconState; }
            set { mClearIconState = value; AdjustSize(); Invalidate(); }
        }

        protected skImageAlignment mClearIconAlign;
        public virtual skImageAlignment skClearIconAlign
        {
            get { return mClearIconAlign; }
            set { mClearIconAlign = value; AdjustSize(); Invalidate(); }
        }
        
        protected int mClearPlaceBorder;
        public virtual int skClearPlaceBorder
        {
            get { return mClearPlaceBorder; }
            set { mClearPlaceBorder = value; AdjustSize(); Invalidate(); }
        }

        protected int mClearPlaceTextbox;
        public virtual int skClearPlaceTextbox
        {
            get { return mClearPlaceTextbox; }
            set { mClearPlaceTextbox = value; AdjustSize(); Invalidate(); }
        }
        
        /// <summary>
        /// Shift applied to the clear icon only after it has been centred on the inner text box,
        /// moving both where it is drawn and where it is hit-tested.
        /// </summary>
        protected Point mClearIconOffset;
        public virtual Point skClearIconOffset
        {
            get { return mClearIconOffset; }
            set { mClearIconOffset = value; AdjustSize(); Invalidate(); }
        }

        protected virtual Rectangle skClearIconRect { get; set; }
        protected virtual skMouseState skClearIconMouseState { get; set; }

        #endregion

        #region --- Title ---

        protected bool mShowPlaceHolderOnTitle;
        public virtual bool skShowPlaceHolderOnTitle
        {
            get { return mShowPlaceHolderOnTitle; }
            set { mShowPlaceHolderOnTitle = value; AdjustSize(); Invalidate(); }
        }
        
        protected bool mShowTitle;
        public virtual bool skShowTitle
        {
            get { return mShowTitle; }
            set { mShowTitle = value; AdjustSize(); Invalidate(); }
        }
        
        protected string mTitle;
        public virtual string skTitle
        {
            get { return mTitle; }
            set { mTitle = value; AdjustSize(); Invalidate(); }
        }

        protected Color mTitleColor;
        public virtual Color skTitleColor
        {
            get { return mTitleColor; }
            set { mTitleColor = value; AdjustSize(); Invalidate(); }
        }

        protected bool mTitleColorWithBorder;
        public virtual bool skTitleColorWithBorder
        {
            get { return mTitleColorWithBorder; }
            set { mTitleColorWithBorder = value; AdjustSize(); Invalidate(); }
        }

        protected ContentAlignment mTitleAlign;
        public virtual ContentAlignment skTitleAlign
        {
            get { return mTitleAlign; }
            set { mTitleAlign = value; AdjustSize(); Invalidate(); }
        }

        protected Padding mTitlePadding;
        public virtual Padding skTitlePadding
        {
            get { return mTitlePadding; }
            set { mTitlePadding = value; AdjustSize(); Invalidate(); }
        }

        protected Font mTitleFont;
        public virtual Font skTitleFont
        {
            get { return mTitleFont; }
            // The font passed in is not stored directly; what is stored is the result of
            // MyFont.ReplaceFont.
            set { mTitleFont = MyFont.ReplaceFont(value, ""); AdjustSize(); Invalidate(); }
        }

        protected Padding mTextBoxPadding;
        public virtual Padding skTextBoxPadding
        {
            get { return mTextBoxPadding; }
            set { mTextBoxPadding = value; AdjustSize(); Invalidate(); }
        }

        protected Size mTextBoxSize;
        public virtual Size skBorderSize { get; set; }

        protected virtual Rectangle skTitleRect { get; set; }
        protected virtual skMouseState skTitleMouseState { get; set; }

        /// <summary>
        /// Returns the text shown in the title row. An empty result means AdjustSize reserves no
        /// title row and clears skTitleRect.
        /// </summary>
        protected virtual string GetTitle()
        {
            string outTitle = string.Empty;
            if (mShowTitle)
            {
                outTitle = mTitle;
            }
            // The placeholder wins over mTitle whenever it is enabled and non-empty, even when
            // mShowTitle is false.
            if (mShowPlaceHolderOnTitle && !string.IsNullOrEmpty(mPlaceHolder))
            {
                outTitle = mPlaceHolder;
            }
            return outTitle;
        }

        #endregion

        #region --- Methods ---

        /// <summary>
        /// Computes the control size, then lays out the title, the icons and the inner TextBox. It
        /// ends by setting mBorderPadding and Size. Icon rectangles are first centred in the area
        /// below the title, then re-centred on the TextBox's final bounds.
        /// </summary>
        public override void AdjustSize()
        {
            // While layout is suspended or actions are disabled, only the base sizing runs and
            // none of the rectangles below are recomputed.
            if (mSuspendLayout || !mCanAction)
            {
                base.AdjustSize();
                return;
            }

            // [核心]
            Size wMinSize = new Size(10, 14);
            // The starting width is the larger of the horizontal padding and the horizontal corner
            // radius, with ties going to the radius. For example, Padding 4+4 against a radius of
            // 12 starts at 12; the height is chosen the same way.
            int wWidth = Padding.Horizontal <= mBorderRadius.Horizontal ? mBorderRadius.Horizontal : Padding.Horizontal;
            int wHeight = Padding.Vertical <= mBorderRadius.Vertical ? mBorderRadius.Vertical : Padding.Vertical;
            Size wTitle = Size.Empty, wTextbox = Size.Empty, wSearch = Size.Empty, wClear = Size.Empty;
            Graphics wG = this.CreateGraphics();
            wG.InterpolationMode = InterpolationMode.HighQualityBicubic;
            wG.SmoothingMode = SmoothingMode.HighQuality;

            // [文本框]
            if (mTextBox != null && !string.IsNullOrEmpty(mTextBox.Text))
            {    
                wTextbox = skGuiHelper.MeasureString(wG, mTextBox.Text, mTextBox.Font);
                // The text area needs at least 10x14, or the measured text plus mTextPadding when
                // that is larger.
                if (wTextbox.Width + mTextPadding.Horizontal > wMinSize.Width)
                {
                    wMinSize.Width = wTextbox.Width + mTextPadding.Horizontal;
                }
                if (wTextbox.Height + mTextPadding.Vertical > wMinSize.Height)
                {
                    wMinSize.Height = wTextbox.Height + mTextPadding.Vertical;
                }
            }
            wWidth += wMinSize.Width;
            // Height grows only up to the text's minimum height. A start of 12 with a minimum of
            // 14 gains 2, while a start of 20 gains nothing, giving max(start, minimum).
            wHeight += (wMinSize.Height - wHeight < 0 ? 0 : wMinSize.Height - wHeight);

            // [标题]
            string wTitleStr = GetTitle();
            if (!string.IsNullOrEmpty(wTitleStr))
            {
                wTitle = skGuiHelper.MeasureString(wG, wTitleStr, mTitleFont);
                if (wTitle.Width + mTitlePadding.Horizontal > wMinSize.Width)
                {
                    // Only the part of the title wider than the text area is added. A title of 80
                    // plus padding 40 against a text minimum of 50 adds 70.
                    wWidth += (wTitle.Width + mTitlePadding.Horizontal - wMinSize.Width);
                }
                // The title row always adds its full height plus vertical title padding, because
                // it sits above the text rather than beside it.
                wHeight += (mTitlePadding.Vertical + wTitle.Height);
            }
            // The Graphics object is only needed for text measurement, so it is released before
            // the icon sizes, which come from image data.
            wG.Dispose();

            // [搜索]
            if (skShowSearch)
            {
                // An explicit icon size takes priority; the image is measured only when no size is
                // set, and with neither the icon takes no space.
                wSearch = skSearchIconSize;
                if (wSearch.IsEmpty && skSearchIcon != null)
                {
                    wSearch = skGuiHelper.GetImageSize(skSearchIcon, skSearchIconState, skImageLayout.Horizontal);
                }

                if (!wSearch.IsEmpty)
                {
                    // Icons add width only; their height never enlarges the control.
                    wWidth += (skSearchPlaceBorder + wSearch.Width + skSearchPlaceTextbox);
                }
            }

            // [清除]
            if (skShowClear)
            {
                wClear = skClearIconSize;
                if (wClear.IsEmpty && skClearIcon != null)
                {
                    wClear = skGuiHelper.GetImageSize(skClearIcon, skClearIconState, skImageLayout.Horizontal);
                }

                if (!wClear.IsEmpty)
                {
                    wWidth += (skClearPlaceBorder + wClear.Width + skClearPlaceTextbox);
                }
            }

            // [核心]
            if (Width > wWidth)
            {
                // The current width is kept when it is larger, so this method alone never narrows
                // the control. The current height is kept only when AutoSize is off.
                wWidth = Width;
            }
            if (!mAutoSize)
            {
                if (Height > wHeight)
                {
                    wHeight = Height;
                }
            }
            // A positive skBorderSize fixes the height to the border height plus the title's
            // vertical midpoint. This uses skTitleRect from the previous layout pass, because it
            // is recomputed further down.
            if (skBorderSize.Height > 0 && !skTitleRect.IsEmpty && 
                wHeight != skBorderSize.Height + skTitleRect.Top + skTitleRect.Height / 2)
            {
                wHeight = skBorderSize.Height + skTitleRect.Top + skTitleRect.Height / 2;
            }
            if (skBorderSize.Width > 0 && wWidth != skBorderSize.Width)
            {
                wWidth = skBorderSize.Width;
            }
            // MaximumSize and MinimumSize apply only when their component is positive, and are
            // applied after the fixed border size, so they can override it.
            if (MaximumSize.Height > 0 && wHeight > MaximumSize.Height)
            {
                wHeight = MaximumSize.Height;
            }
            else if (MinimumSize.Height > 0 && wHeight < MinimumSize.Height)
            {
                wHeight = MinimumSize.Height;
            }
            if (MaximumSize.Width > 0 && wWidth > MaximumSize.Width)
            {
                wWidth = MaximumSize.Width;
            }
            else if (MinimumSize.Width > 0 && wWidth < MinimumSize.Width)
            {
                wWidth = MinimumSize.Width;
            }

            // [核心]
            int wPadLeft = Padding.Left, wPadTop = Padding.Top, wPadRight = Padding.Right, wPadBottom = Padding.Bottom;
            // The drawable band starts inside Padding; the sections below shrink it from the top,
            // left and right as the title and icons claim space.
            int wDrawLeft = wPadLeft, wDrawTop = wPadTop, wDrawRight = wWidth - wPadRight, wDrawBottom = wHeight - wPadBottom;

            // [标题]
            if (!wTitle.IsEmpty)
            {
                // The title is inset by the top corner radii as well as its own padding. The
                // rectangle's height is the measured title height, even though the variable is
                // named bottom.
                int wTitleLeft = wPadLeft + mBorderRadius.TopLeft + mTitlePadding.Left;
                int wTitleTop = wPadTop + mTitlePadding.Top;
                int wTitleRight = wWidth - mBorderRadius.TopRight - mTitlePadding.Right;
                int wTitleBottom = wTitle.Height;
                skTitleRect = new Rectangle(wTitleLeft, wTitleTop, wTitleRight - wTitleLeft, wTitleBottom);
                wDrawTop = wDrawTop + mTitlePadding.Vertical + wTitle.Height;
                // The top of the border padding moves to the title's vertical midpoint instead of
                // Padding.Top.
                wPadTop = skTitleRect.Top + skTitleRect.Height / 2;
            }
            else
            {
                skTitleRect = Rectangle.Empty;
            }

            // [搜索]
            if (!wSearch.IsEmpty)
            {
                wDrawLeft = wDrawLeft + skSearchPlaceBorder;
                // The icon is first centred vertically in the band below the title. It is
                // re-centred on the TextBox further down, once that exists.
                skSearchIconRect = new Rectangle(wDrawLeft, wDrawTop + (wDrawBottom - wDrawTop - wSearch.Height) / 2, wSearch.Width, wSearch.Height);
                wDrawLeft += (wSearch.Width + skSearchPlaceTextbox);
            }
            else
            {
                skSearchIconRect = Rectangle.Empty;
                // With no search icon, the left edge is pulled in by the top-left corner radius
                // instead.
                wDrawLeft = wDrawLeft + mBorderRadius.TopLeft;
            }

            // [清除]
            if (!wClear.IsEmpty)
            {
                // This mirrors the search icon from the right edge: border gap, then icon, then
                // textbox gap, with the rectangle's left computed back from the right edge.
                wDrawRight = wDrawRight - skClearPlaceBorder;
                skClearIconRect = new Rectangle(wDrawRight - wClear.Width, wDrawTop + (wDrawBottom - wDrawTop - wClear.Height) / 2, wClear.Width, wClear.Height);
                wDrawRight = wDrawRight - (wClear.Width + skClearPlaceTextbox);
            }
            else
            {
                skClearIconRect = Rectangle.Empty;
                wDrawRight = wDrawRight - (mBorderRadius.TopRight);
            }
            
            // [文本框]
            if (mTextBox != null)
            {
                // The extra border-width-plus-radius inset on the left applies only when there is
                // no search icon and the border has a left side. The right side does the same with
                // the bottom-right radius.
                int wTextBoxLeft = wDrawLeft + (wSearch.Width <= 0 && (skBorderType & skBorderType.Left) == skBorderType.Left ? skBorderWidth + mBorderRadius.TopLeft : 0) + mTextBoxPadding.Left;
                int wTextBoxTop = wDrawTop + ((skBorderType & skBorderType.Top) == skBorderType.Top ? skBorderWidth : 0) + mTextBoxPadding.Top;
                int wTextBoxRight = wDrawRight - mTextBoxPadding.Right - (wClear.Width <= 0 && (skBorderType & skBorderType.Right) == skBorderType.Right ? skBorderWidth + mBorderRadius.BottomRight : 0);
                int wTextBoxBottom = wDrawBottom - mTextBoxPadding.Bottom - ((skBorderType & skBorderType.Bottom) == skBorderType.Bottom ? skBorderWidth : 0);
                // Multiline lets the inner TextBox take the computed height, since a single-line
                // TextBox sets its own height from its font.
                mTextBox.Multiline = true;
                mTextBox.Size = new Size(wTextBoxRight - wTextBoxLeft, wTextBoxBottom - wTextBoxTop);
                mTextBox.Location = new Point(wTextBoxLeft, wTextBoxTop);
            }

            // [搜索]
            if (!skSearchIconRect.IsEmpty)
            {
                // The search icon is re-centred on the TextBox's real top and height; its left and
                // size are unchanged.
                skSearchIconRect = new Rectangle(skSearchIconRect.Left, mTextBox.Top + (mTextBox.Height - skSearchIconRect.Height) / 2, skSearchIconRect.Width, skSearchIconRect.Height);
            }

            // [清除]
            if (!skClearIconRect.IsEmpty)
            {
                // The clear icon is re-centred the same way, then shifted by mClearIconOffset.
                skClearIconRect = new Rectangle(skClearIconRect.Left + mClearIconOffset.X, mTextBox.Top + (mTextBox.Height - skClearIconRect.Height) / 2 + mClearIconOffset.Y, skClearIconRect.Width, skClearIconRect.Height);
            }

            // The padding is written before Size, so it already matches the new layout when the
            // size changes.
            mBorderPadding = new Padding(wPadLeft, wPadTop, wPadRight, wPadBottom);
            Size = new Size(wWidth, wHeight);
        }

        /// <summary>
        /// Each icon keeps its own mouse state. Inside its rectangle it copies the control's
        /// mMouseState after the base handler runs; outside it becomes MouseLeave.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            bool wNeedRefresh = false;

            // [搜索]
            if (!skSearchIconRect.IsEmpty)
            {
                skMouseState wState = skSearchIconRect.Contains(e.Location) ? mMouseState : skMouseState.MouseLeave;
                // The result is OR-ed so one repaint covers both icons, and repainting happens
                // only when a state actually changes, not on every move.
                wNeedRefresh |= (skSearchIconMouseState != wState);
                skSearchIconMouseState = wState;
            }

            // [清除]
            if (!skClearIconRect.IsEmpty)
            {
                skMouseState wState = skClearIconRect.Contains(e.Location) ? mMouseState : skMouseState.MouseLeave;
                wNeedRefresh |= (skClearIconMouseState != wState);
                skClearIconMouseState = wState;
            }

            if (wNeedRefresh)
            {
                Invalidate();
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            // When the control is not enabled, the release is dropped without running the base
            // handler.
            if (!CheckEnable())
            {
                return;
            }

            Point wPos = e.Location;
            
            // A button released outside the client area, for example after dragging away, is
            // ignored.
            if (!ClientRectangle.Contains(wPos))
            {
                return;
            }

            // [搜索]
            if (skShowSearch && mEventSearchClick != null && skSearchIconRect.Contains(wPos))
            {
                // The search click is handled only when someone subscribed; otherwise the release
                // falls through to the clear check and then to the base handler.
                mEventSearchClick.Invoke(this, EventArgs.Empty);
                return;
            }

            // [清除]
            if (skShowClear && skClearIconRect.Contains(wPos) && !ReadOnly)
            {
                // A ClearClick subscriber replaces the default clearing; the text is emptied only
                // when none is attached. ReadOnly blocks both.
                if (mEventClearClick != null)
                {
                    mEventClearClick.Invoke(this, EventArgs.Empty);
                    return;
                }
                else if (mTextBox != null)
                {
                    // Focus returns to the inner TextBox after clearing, which is also the
                    // condition under which OnPaint draws the clear icon.
                    mTextBox.Text = string.Empty;
                    mTextBox.Focus();
                }
                // The release is consumed here, so base.OnMouseUp does not run for clicks on the
                // clear icon.
                return;
            }

            base.OnMouseUp(e);
        }

        /// <summary>
        /// The base control paints first, then the title and icons are drawn on top of it in the
        /// rectangles left by AdjustSize.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            Graphics wG = e.Graphics;

            // [标题]
            if (!skTitleRect.IsEmpty)
            {
                Color wTitleColor = skTitleColor;
                // With mTitleColorWithBorder the title takes the border stroke colour, including
                // its hover or down variant when that variant is set. Hover is checked first, so
                // it wins when both states apply.
                if (mTitleColorWithBorder)
                {
                    Color wBorderStroke = mBorderStrokeColor;
                    if (mMouseState == skMouseState.MouseHover || skMouseStateCustom == skMouseState.MouseHover)
                    {
                        if (mBorderStrokeColorHover != Color.Empty) wBorderStroke = mBorderStrokeColorHover;
                    }
                    else if (mMouseState == skMouseState.MouseDown || skMouseStateCustom == skMouseState.MouseDown)
                    {
                        if (mBorderStrokeColorDown != Color.Empty) wBorderStroke = mBorderStrokeColorDown;
                    }
                    wTitleColor = wBorderStroke;
                }
                string wStrTitle = GetTitle();
                skGuiHelper.DrawString(wG, wStrTitle, wTitleColor, mTitleFont, skTitleRect, 
                    mTitleAlign, Padding.Empty, mBackgroundColor, false, 0, false);
            }

            // [搜索]
            if (!skSearchIconRect.IsEmpty)
            {
                skGuiHelper.DrawImage(wG, skSearchIconRect, skSplit.Empty, skSearchIcon, true, skSearchIconMouseState, skSearchIconState, skImageLayout.Horizontal, false);
            }

            // [清除]
            if (!skClearIconRect.IsEmpty && (DesignMode || (mTextBox != null && mTextBox.Focused)))
            {
                // The clear icon is shown only in the designer or while the inner TextBox has
                // focus, though its rectangle stays laid out either way.
                skGuiHelper.DrawImage(wG, skClearIconRect, skSplit.Empty, skClearIcon, true, skClearIconMouseState, skClearIconState, skImageLayout.Horizontal, false);
            }
        }

        #endregion
    }
}
