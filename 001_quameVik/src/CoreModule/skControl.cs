/*
 * Base Windows Forms control that tracks the mouse, paints a background colour, image and shadow
 * tint, shows tooltips and raises drag and click item events. Most property setters store a field,
 * then call AdjustSize or AdjustSizeByBackgroudImage, then request a repaint by assigning
 * NeedsDisplay. NeedsDisplay funnels into SetNeedsDisplay, which does nothing while layout is
 * suspended or AutoRefresh is false. The mouse handlers move mMouseState between hover, down and
 * leave, and OnPaint passes that state on so a multi-state image strip shows the matching frame.
 * ItemDrag and ItemClick keep their handlers in private delegate fields that Dispose clears.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using quameVik.FixDrawColor;

namespace quameVik.CoreModule
{
	public class skControl : Control
	{
		/// <summary>
		/// Backing delegate for ItemDrag, raised from OnMouseMove while a button is held and the
		/// pointer is away from its press point.
		/// </summary>
		private EventHandler mItemDragHandler;

		/// <summary>
		/// Backing delegate for ItemClick, raised from OnClick after the base Click handlers.
		/// </summary>
		private EventHandler mItemClickHandler;

		/// <summary>
		/// Current visual mouse state; DrawBackgroundImage passes it on to pick the frame of a
		/// multi-state image.
		/// </summary>
		protected skMouseState mMouseState;

		/// <summary>
		/// True from OnMouseDown until OnMouseUp or OnMouseLeave; it gates drag events and keeps
		/// OnMouseMove from switching to hover during a press.
		/// </summary>
		protected bool mIsMouseDown;

		/// <summary>
		/// Press point that OnMouseMove compares against to tell a drag from a still press.
		/// </summary>
		protected Point mMouseDownLocation;

		/// <summary>
		/// Where the mouse was last seen over the control, in client coordinates.
		/// </summary>
		protected Point mMousePosition;

		protected bool mShowCaret;

		protected Size mCaretSize;

		protected Point mCaretLocation;

		/// <summary>
		/// Set true by the constructor and by every resize; setting it true through skCanAction
		/// reruns both sizing methods.
		/// </summary>
		protected bool mCanAction;

		protected bool mSuperviewReceiveMessage;

		protected bool mUseHandCursor;

		protected Color mBackgroundColor;

		protected Color mBackgroundColorShadow;

		/// <summary>
		/// Size seen by the last OnResize, so the sizing methods rerun only when the size really
		/// changes.
		/// </summary>
		protected Size mLastSize;

		protected Point mLastLocation;

		protected Point mLastLocationInWindow;

		protected Image mBackgroundImage;

		/// <summary>
		/// Frame count of the background image; AdjustSizeByBackgroudImage divides the image width
		/// by its integer value.
		/// </summary>
		protected skImageState mBackgroundImageState;

		protected skImageAlignment mBackgroundImageAlign;

		protected bool mBackgroundImageStretch;

		/// <summary>
		/// Starts as skSplit.Empty; an empty split together with a single state selects aligned or
		/// stretched drawing.
		/// </summary>
		protected skSplit mSplit;

		protected bool mAutoSizeByBackgroudImage;

		protected bool mAutoSize;

		protected skLineBreakMode mLineBreakMode;

		/// <summary>
		/// While true, SetNeedsDisplay and SetNeedsDisplayInRect do nothing.
		/// </summary>
		protected bool mSuspendLayout;

		private object mTag;

		private string mDescription;

		private object mTagEx;

		private Type[] mViewTypes;

		private object mViewParas;

		/// <summary>
		/// Subclasses can return false to stop every invalidation requested through SetNeedsDisplay
		/// or SetNeedsDisplayInRect.
		/// </summary>
		protected virtual bool AutoRefresh
		{
			get
			{
				return true;
			}
		}

		public virtual skLineBreakMode skLineBreakMode
		{
			get
			{
				return mLineBreakMode;
			}
			set
			{
				mLineBreakMode = value;
				// Line breaking can change the content size, so the sizing hook runs before the
				// repaint is requested.
				AdjustSize();
				NeedsDisplay = true;
			}
		}

		[Browsable(false)]
		public virtual bool IsSuspendLayout
		{
			get
			{
				return mSuspendLayout;
			}
			set
			{
				mSuspendLayout = value;
				// Turning suspension off repaints once, since requests made while suspended were
				// dropped and not queued.
				if (!value)
					SetNeedsDisplay();
			}
		}

		[Browsable(false)]
		public virtual bool skSuperviewReceiveMessage
		{
			get
			{
				return mSuperviewReceiveMessage;
			}
			set
			{
				mSuperviewReceiveMessage = value;
			}
		}

		[Browsable(false)]
		public object skTag
		{
			get
			{
				return mTag;
			}
			set
			{
				mTag = value;
			}
		}

		[Browsable(false)]
		public string skDescription
		{
			get
			{
				return mDescription;
			}
			set
			{
				mDescription = value;
			}
		}

		[Browsable(false)]
		public object skTagEx
		{
			get
			{
				return mTagEx;
			}
			set
			{
				mTagEx = value;
			}
		}

		[Browsable(false)]
		public Type[] skViewTypes
		{
			get
			{
				return mViewTypes;
			}
			set
			{
				mViewTypes = value;
			}
		}

		[Browsable(false)]
		public object skViewParas
		{
			get
			{
				return mViewParas;
			}
			set
			{
				mViewParas = value;
			}
		}

		/// <summary>
		/// Write-only trigger: assigning true requests a repaint, assigning false does nothing.
		/// </summary>
		[Browsable(false)]
		public bool NeedsDisplay
		{
			set
			{
				if (value)
					SetNeedsDisplay();
			}
		}

		[Browsable(false)]
		public virtual bool skCanAction
		{
			get
			{
				return mCanAction;
			}
			set
			{
				mCanAction = value;
				// Only enabling reruns the sizing methods; disabling just stores the flag.
				if (value)
				{
					AdjustSize();
					AdjustSizeByBackgroudImage();
				}
			}
		}

		[Browsable(false)]
		public virtual bool skShowCaret
		{
			get
			{
				return mShowCaret;
			}
			set
			{
				mShowCaret = value;
			}
		}

		[Browsable(false)]
		public virtual Size skCaretSize
		{
			get
			{
				return mCaretSize;
			}
			set
			{
				mCaretSize = value;
			}
		}

		[Browsable(false)]
		public virtual Point skCaretLocation
		{
			get
			{
				return mCaretLocation;
			}
			set
			{
				mCaretLocation = value;
			}
		}

		public virtual Color skBackgroundColor
		{
			get
			{
				return mBackgroundColor;
			}
			set
			{
				// Assigning the same colour again does not trigger a repaint.
				if (mBackgroundColor != value)
				{
					mBackgroundColor = value;
					NeedsDisplay = true;
				}
			}
		}

		public virtual bool skAutoSizeByBackgroudImage
		{
			get
			{
				return mAutoSizeByBackgroudImage;
			}
			set
			{
				mAutoSizeByBackgroudImage = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual bool skAutoSize
		{
			get
			{
				return mAutoSize;
			}
			set
			{
				mAutoSize = value;
				AdjustSize();
				NeedsDisplay = true;
			}
		}

		public virtual string skSplitString
		{
			get
			{
				return mSplit.GetString;
			}
			set
			{
				// Assigning a string builds a new skSplit from it; the getter reads it back
				// through that object's GetString.
				mSplit = new skSplit(value);
				NeedsDisplay = true;
			}
		}

		[Browsable(false)]
		public virtual skSplit skSplit
		{
			get
			{
				return mSplit;
			}
			set
			{
				mSplit = value;
				NeedsDisplay = true;
			}
		}

		public virtual Image skBackgroundImage
		{
			get
			{
				return mBackgroundImage;
			}
			set
			{
				mBackgroundImage = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual skImageAlignment skBackgroundImageAlign
		{
			get
			{
				return mBackgroundImageAlign;
			}
			set
			{
				mBackgroundImageAlign = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual bool skBackgroundImageStretch
		{
			get
			{
				return mBackgroundImageStretch;
			}
			set
			{
				mBackgroundImageStretch = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual Color skBackgroundColorShadow
		{
			get
			{
				return mBackgroundColorShadow;
			}
			set
			{
				mBackgroundColorShadow = value;
				NeedsDisplay = true;
			}
		}

		public virtual Rectangle Frame
		{
			get
			{
				// Location and Size as one rectangle; the setter touches Bounds only when the
				// rectangle differs, so an unchanged frame causes no move or resize work.
				return new Rectangle(this.Location, this.Size);
			}
			set
			{
				if (this.Bounds != value)
					this.Bounds = value;
			}
		}

		public event EventHandler ItemDrag
		{
			add
			{
				// Delegate.Combine and Delegate.Remove keep a multicast chain; removing a handler
				// that was never added leaves the chain unchanged.
				mItemDragHandler = (EventHandler)Delegate.Combine(mItemDragHandler, value);
			}
			remove
			{
				mItemDragHandler = (EventHandler)Delegate.Remove(mItemDragHandler, value);
			}
		}

		public event EventHandler ItemClick
		{
			add
			{
				mItemClickHandler = (EventHandler)Delegate.Combine(mItemClickHandler, value);
			}
			remove
			{
				mItemClickHandler = (EventHandler)Delegate.Remove(mItemClickHandler, value);
			}
		}

		/// <summary>
		/// Images with several state frames: how many frames the background image holds.
		/// </summary>
		public virtual skImageState skBackgroundImageState
		{
			get
			{
				return mBackgroundImageState;
			}
			set
			{
				mBackgroundImageState = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		/// <summary>
		/// A mouse state the owner imposes, for example to show a row as hovered while the mouse
		/// is elsewhere; setting it shows that state at once.
		/// </summary>
		[Browsable(false)]
		public skMouseState skMouseStateCustom
		{
			get
			{
				return mMouseStateCustom;
			}
			set
			{
				// The custom value is stored even when it matches, but a repaint is requested only
				// when the shown state changes; later mouse events can still overwrite
				// mMouseState.
				mMouseStateCustom = value;
				if (mMouseState != value)
				{
					mMouseState = value;
					NeedsDisplay = true;
				}
			}
		}

		protected skMouseState mMouseStateCustom;

		protected string mToolTipText;

		protected bool mShowToolTip = true;

		protected bool mReplaceToolTip;

		protected quameVik.CoreModule.skToolTip mToolTipStyle;

		protected bool mHasShowTip;

		/// <summary>
		/// Text shown as a tooltip while the mouse is over the control.
		/// </summary>
		public virtual string skToolTip
		{
			get
			{
				return mToolTipText;
			}
			set
			{
				// Null is stored as an empty string, so after any assignment the getter never
				// returns null.
				mToolTipText = value ?? string.Empty;
			}
		}

		public bool skShowToolTip
		{
			get
			{
				return mShowToolTip;
			}
			set
			{
				mShowToolTip = value;
			}
		}

		/// <summary>
		/// When true, a new tip replaces one already shown for this control instead of waiting
		/// for the mouse to leave.
		/// </summary>
		public bool skReplaceToolTip
		{
			get
			{
				return mReplaceToolTip;
			}
			set
			{
				mReplaceToolTip = value;
			}
		}

		/// <summary>
		/// The tooltip component whose look shows the tip; null uses the shared default one.
		/// </summary>
		[Browsable(false)]
		public quameVik.CoreModule.skToolTip skToolTipStyle
		{
			get
			{
				return mToolTipStyle;
			}
			set
			{
				mToolTipStyle = value;
			}
		}

		/// <summary>
		/// The tip to show now; subclasses give state-dependent tips.
		/// </summary>
		protected virtual string GetTipText()
		{
			return mToolTipText;
		}

		[Browsable(false)]
		public skMouseState skMouseState
		{
			get
			{
				return mMouseState;
			}
			set
			{
				if (mMouseState != value)
				{
					mMouseState = value;
					NeedsDisplay = true;
				}
			}
		}

		public skControl()
		{
			// Defaults are a single-state centred image, actions enabled and an empty split. The
			// styles make the control paint everything itself in WM_PAINT with double buffering,
			// repaint on resize and accept a transparent BackColor.
			mBackgroundImageState = skImageState.OneState;
			mBackgroundImageAlign = skImageAlignment.Center;
			mCanAction = true;
			mSplit = skSplit.Empty;
			this.SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint, true);
		}

		public virtual void SetFrameSize(Size size)
		{
			// Goes through Frame, so an unchanged rectangle leaves Bounds alone.
			Frame = new Rectangle(this.Location, size);
		}

		public virtual void SetFrameOrigin(Point point)
		{
			Frame = new Rectangle(point, this.Size);
		}

		public virtual void SetNeedsDisplay()
		{
			// While layout is suspended, display requests are dropped; resuming repaints once.
			if (!mSuspendLayout && AutoRefresh)
			{
				Invalidate();
			}
		}

		public virtual void SetNeedsDisplayInRect(Rectangle rect)
		{
			// Same suspension and AutoRefresh rule as SetNeedsDisplay, but only the given client
			// rectangle is invalidated.
			if (!mSuspendLayout && AutoRefresh)
			{
				Invalidate(rect);
			}
		}

		/// <summary>
		/// Gives child controls that have no colour of their own this control's background colour.
		/// </summary>
		public virtual void UpdateSubviewsBackgroundColor()
		{
			foreach (Control ctl in this.Controls)
			{
				// skControl children take the colour through skBackgroundColor so they repaint
				// themselves; other controls get BackColor directly.
				if (ctl is skControl)
				{
					((skControl)ctl).skBackgroundColor = mBackgroundColor;
				}
				else
				{
					ctl.BackColor = mBackgroundColor;
				}
			}
		}

		/// <summary>
		/// Subclasses override this to block interaction; the base class reports Enabled.
		/// </summary>
		protected virtual bool CheckEnable()
		{
			return this.Enabled;
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// Any resize turns actions back on, whether or not the size changed.
			mCanAction = true;
			// Resizing from 100x20 to 120x20 reruns both sizing methods; a resize event with an
			// unchanged size only repaints.
			if (mLastSize != this.Size)
			{
				mLastSize = this.Size;
				AdjustSizeByBackgroudImage();
				AdjustSize();
			}
			SetNeedsDisplay();
		}

		protected override void Dispose(bool disposing)
		{
			// Clearing the delegate chains drops the references to subscribers before the base
			// control disposes.
			mItemDragHandler = null;
			mItemClickHandler = null;
			base.Dispose(disposing);
		}

		protected virtual void AdjustSizeByBackgroudImage()
		{
			if (!mAutoSizeByBackgroudImage || mBackgroundImage == null)
				return;
			// Max keeps a zero state value from dividing by zero. If the state's integer value is
			// 3, a 300x40 strip gives a 100x40 control.
			int frames = Math.Max(1, (int)mBackgroundImageState);
			Size size = new Size(mBackgroundImage.Width / frames, mBackgroundImage.Height);
			// Size is assigned only on change, since each assignment raises OnResize, which calls
			// back into this method.
			if (this.Size != size)
				this.Size = size;
		}

		/// <summary>
		/// Empty hook for content-based sizing, called after changes to text, font, margin,
		/// padding, line breaking, auto-size and size.
		/// </summary>
		public virtual void AdjustSize()
		{
		}

		protected override void OnMarginChanged(EventArgs e)
		{
			base.OnMarginChanged(e);
			AdjustSize();
			SetNeedsDisplay();
		}

		protected override void OnPaddingChanged(EventArgs e)
		{
			base.OnPaddingChanged(e);
			AdjustSize();
			SetNeedsDisplay();
		}

		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			AdjustSize();
			SetNeedsDisplay();
		}

		protected override void OnFontChanged(EventArgs e)
		{
			base.OnFontChanged(e);
			AdjustSize();
			SetNeedsDisplay();
		}

		protected override void OnClick(EventArgs e)
		{
			base.OnClick(e);
			if (mItemClickHandler != null)
			{
				// ItemClick handlers receive the same EventArgs that Click received.
				mItemClickHandler(this, e);
			}
		}

		protected virtual void ShowCaret()
		{
			// Nothing is drawn unless the caret is enabled and the control has focus.
			if (!mShowCaret || !this.Focused)
				return;
			// An empty size or location means defaults: a 1-pixel-wide bar two pixels shorter than
			// the control, centred. For example, a 40x20 control gets a 1x18 bar at (19,1).
			Size size = mCaretSize.IsEmpty ? new Size(1, this.Height - 2) : mCaretSize;
			Point location = mCaretLocation.IsEmpty ? new Point((this.Width - size.Width) / 2, (this.Height - size.Height) / 2) : mCaretLocation;
			// Drawn straight to the screen outside OnPaint, so the next repaint paints over it.
			using (Graphics g = this.CreateGraphics())
			{
				g.FillRectangle(Brushes.Black, new Rectangle(location, size));
			}
		}

		protected override void OnGotFocus(EventArgs e)
		{
			base.OnGotFocus(e);
			ShowCaret();
			SetNeedsDisplay();
		}

		protected override void OnLostFocus(EventArgs e)
		{
			base.OnLostFocus(e);
			SetNeedsDisplay();
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			mMousePosition = e.Location;
			// Fires on every move during a press whose position differs from the press point, so a
			// drag raises it repeatedly.
			if (mIsMouseDown && mItemDragHandler != null && mMouseDownLocation != e.Location)
			{
				mItemDragHandler(this, e);
			}
			// During a press the state stays MouseDown while the pointer moves.
			if (!mIsMouseDown && mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;
				SetNeedsDisplay();
			}
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			mIsMouseDown = true;
			mMouseDownLocation = e.Location;
			mMousePosition = e.Location;
			if (mMouseState != skMouseState.MouseDown)
			{
				mMouseState = skMouseState.MouseDown;
				SetNeedsDisplay();
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			mIsMouseDown = false;
			// Releasing outside the client area goes to MouseLeave and not to hover.
			skMouseState state = this.ClientRectangle.Contains(e.Location) ? skMouseState.MouseHover : skMouseState.MouseLeave;
			if (mMouseState != state)
			{
				mMouseState = state;
				SetNeedsDisplay();
			}
		}

		protected override void OnMouseEnter(EventArgs e)
		{
			base.OnMouseEnter(e);
			if (mUseHandCursor)
			{
				// The cursor is switched to Hand only here; this class never switches it back.
				this.Cursor = Cursors.Hand;
			}
			if (mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;
				SetNeedsDisplay();
			}
			string tip = GetTipText();
			// A tip is shown only when tips are enabled and the text is not empty. It is shown
			// once per hover unless skReplaceToolTip allows a new one; mHasShowTip is cleared
			// again in OnMouseLeave.
			if (mShowToolTip && !string.IsNullOrEmpty(tip) && (!mHasShowTip || mReplaceToolTip))
			{
				mHasShowTip = true;
				// A custom component shows the tip just below the control for 3000 ms; otherwise
				// the shared helper shows it at half the control's height.
				if (mToolTipStyle != null)
					mToolTipStyle.Show(tip, this, new Point(0, this.Height + 2), 3000);
				else
					MyControl.ShowToolTip(tip, this, new Point(0, this.Height / 2 + 2));
			}
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// Leaving clears the press flag, so coming back without a new press raises no
			// ItemDrag.
			mIsMouseDown = false;
			if (mMouseState != skMouseState.MouseLeave)
			{
				mMouseState = skMouseState.MouseLeave;
				SetNeedsDisplay();
			}
			if (mHasShowTip)
			{
				// Hides the tip through the component that skToolTipStyle names now.
				if (mToolTipStyle != null)
					mToolTipStyle.Hide(this);
				else
					MyControl.HideToolTip(this);
				mHasShowTip = false;
			}
		}

		protected virtual void CheckMouseLeave()
		{
			// Lets subclasses catch a missed leave: unless already in the leave state or disposed,
			// it checks the cursor against the client area and runs the leave logic.
			if (mMouseState == skMouseState.MouseLeave || this.IsDisposed)
				return;
			Point point = this.PointToClient(Control.MousePosition);
			if (!this.ClientRectangle.Contains(point))
			{
				OnMouseLeave(EventArgs.Empty);
			}
		}

		protected virtual void OnCopyValue()
		{
		}

		protected virtual void OnPasteValue()
		{
		}

		protected virtual void OnSelectAll()
		{
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			base.OnKeyDown(e);
			// Only Ctrl combinations are handled: Ctrl+C, Ctrl+V and Ctrl+A go to the hooks.
			if (!e.Control)
				return;
			if (e.KeyCode == Keys.C)
			{
				OnCopyValue();
			}
			else if (e.KeyCode == Keys.V)
			{
				OnPasteValue();
			}
			else if (e.KeyCode == Keys.A)
			{
				OnSelectAll();
			}
		}

		protected virtual void DrawBackground(Graphics g, Rectangle rect)
		{
			// Empty or Transparent means no colour fill; the image and shadow are still drawn.
			if (mBackgroundColor != Color.Empty && mBackgroundColor != Color.Transparent)
			{
				skGuiHelper.FillRect(g, rect, mBackgroundColor);
			}
			DrawBackgroundImage(g, rect);
		}

		protected virtual void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
			if (mBackgroundImage != null)
			{
				// A single-state image with no split is drawn aligned or stretched; otherwise the
				// frame for the current mouse state is cut from the strip.
				if (mSplit.IsEmpty && mBackgroundImageState == skImageState.OneState)
				{
					skGuiHelper.DrawBackgroudImage(g, rect, mBackgroundImage, mBackgroundImageAlign, mBackgroundImageStretch);
				}
				else
				{
					// The split, the Enabled flag and the mouse state pick which part of the
					// horizontal strip is drawn.
					skGuiHelper.DrawImage(g, rect, mSplit, mBackgroundImage, this.Enabled, mMouseState, mBackgroundImageState, skImageLayout.Horizontal, false);
				}
			}
			// The shadow tints both the image and the background colour.
			if (mBackgroundColorShadow != Color.Empty)
			{
				skGuiHelper.FillRect(g, rect, mBackgroundColorShadow);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			// The background is drawn first, so Paint handlers raised by base.OnPaint draw on top
			// of it with these quality settings.
			g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
			g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
			DrawBackground(g, this.ClientRectangle);
			base.OnPaint(e);
		}
	}
}
