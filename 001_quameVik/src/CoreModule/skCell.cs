/*
 * A lightweight drawable element that lives inside a DataGridView instead of being a WinForms
 * control, keeping its own location, size, visibility, mouse state, caret settings and background
 * styling. Its host grid is resolved from Cell, then Row, then Table, and redraws, window handle
 * lookups and cross-thread invocation all go through that host. Mouse handlers track press state
 * and the last pointer position so that a release can raise Click, and a tooltip is shown once per
 * hover. Style setters call the AdjustSize hooks, which are empty here and filled in by
 * subclasses, and then request a redraw; redraws are skipped while IsSuspendLayout is true.
 * OnPaint fills the background colour, then draws the image, then the shadow overlay.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Principal;
using System.Windows.Forms;
using quameVik.Android.PhoneReporter;
using quameVik.CoreFoundation;
using quameVik.Device.Android;

namespace quameVik.CoreModule
{
	public class skCell
	{
		/// <summary>
		/// Raised from OnMouseMove while a button is held, with the MouseEventArgs passed as the
		/// event argument.
		/// </summary>
		public event EventHandler ItemDrag;

		public event EventHandler Click;

		public event EventHandler VisibleChanged;

		/// <summary>
		/// Fallback host, used only when neither Cell nor Row is attached to a grid.
		/// </summary>
		public DataGridView Table;

		public DataGridViewRow Row;

		public DataGridViewCell Cell;

		public object Tag;

		public object TagEx;

		public string Name;

		public Padding Padding;

		public Padding Margin;

		public bool Enabled;

		/// <summary>
		/// Backs Visible; the setter raises VisibleChanged only when the value actually changes.
		/// </summary>
		protected bool mVisible;

		private bool mReadOnly;

		/// <summary>
		/// Same rectangle as the Frame getter, in the same coordinates as Location; Padding is not
		/// subtracted.
		/// </summary>
		public Rectangle ClientRectangle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return new Rectangle(Location, Size);
			}
		}

		public virtual bool Visible
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mVisible;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Assigning the current value returns early, so VisibleChanged never fires for a
				// no-op assignment.
				if (mVisible == value)
				{
					return;
				}
				mVisible = value;
				VisibleChanged?.Invoke(this, EventArgs.Empty);
			}
		}

		public bool ReadOnly
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mReadOnly;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mReadOnly = value;
			}
		}

		public Size Size
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSize = value;
			}
		}

		public int Width
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSize.Width;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSize.Width = value;
			}
		}

		public int Height
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSize.Height;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSize.Height = value;
			}
		}

		/// <summary>
		/// Location is a public field of struct type Point, so Location.X can be assigned in place;
		/// this would not compile if Location were a property.
		/// </summary>
		public int Left
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return Location.X;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				Location.X = value;
			}
		}

		/// <summary>
		/// Derived edge, for example X 10 with width 40 gives 50; there is no setter.
		/// </summary>
		public int Right
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return Location.X + mSize.Width;
			}
		}

		public int Top
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return Location.Y;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				Location.Y = value;
			}
		}

		public int Bottom
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return Location.Y + mSize.Height;
			}
		}

		public Point Location;

		/// <summary>
		/// Public field, so Width, Height and the Size setter change it directly and skip the Frame
		/// setter's minimum and maximum clamping.
		/// </summary>
		public Size mSize;

		public Size MinimumSize;

		public Size MaximumSize;

		protected string mToolTip;

		protected bool mHasShowToolTip;

		protected skMouseState mMouseState;

		protected bool mIsMouseDown;

		protected Point mMousePosition;

		protected bool mShowCaret;

		protected Size mCaretSize;

		protected Point mCaretLocation;

		protected bool mCanAction;

		protected bool mSuperviewReceiveMessage;

		protected bool mUseHandCursor;

		protected Color mBackgroundColor;

		protected Color mBackgroundColorShadow;

		protected Size mLastSize;

		protected Point mLastLocation;

		protected Point mLastLocationInWindow;

		protected Image mBackgroundImage;

		protected skImageState mBackgroundImageState;

		protected skImageAlignment mBackgroundImageAlign;

		protected bool mBackgroundImageStretch;

		protected skSplit mSplit;

		protected bool mAutoSizeByBackgroudImage;

		protected bool mAutoSize;

		protected skLineBreakMode mLineBreakMode;

		protected bool mSuspendLayout;

		private object mTag;

		private string mDescription;

		private object mTagEx;

		private Type[] mViewTypes;

		private object mViewParas;

		private Rectangle mBound;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skCell()
		{
			Name = string.Empty;
			// Default inner spacing is 3 pixels on the left and right and none on the top and
			// bottom.
			Padding = new Padding(3, 0, 3, 0);
			Margin = Padding.Empty;
			Enabled = true;
			mVisible = true;
			Location = Point.Empty;
			mSize = Size.Empty;
			MinimumSize = Size.Empty;
			MaximumSize = Size.Empty;
			mToolTip = string.Empty;
			mMousePosition = Point.Empty;
			mCaretSize = Size.Empty;
			mCaretLocation = Point.Empty;
			mSuperviewReceiveMessage = true;
			mBackgroundColor = Color.White;
			mBackgroundColorShadow = Color.Empty;
			mLastSize = Size.Empty;
			mLastLocation = Point.Empty;
			mLastLocationInWindow = Point.Empty;
			mBackgroundImageState = skImageState.OneState;
			mSplit = skSplit.Empty;
			mLineBreakMode = skLineBreakMode.TailTruncation;
			mBound = Rectangle.Empty;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Invoke(Delegate method)
		{
			Invoke(method, null);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Invoke(Delegate method, params object[] args)
		{
			// Marshals the delegate to the host grid's thread; when no host is resolved, the
			// delegate is silently not run.
			DataGridView dataGridView = DataGridView;
			if (dataGridView != null)
			{
				dataGridView.Invoke(method,args);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void BeginInvoke(Delegate method)
		{
			BeginInvoke(method, null);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void BeginInvoke(Delegate method, params object[] args)
		{
			DataGridView dataGridView = DataGridView;
			if (dataGridView != null)
			{
				dataGridView.BeginInvoke(method, args);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Invalidate()
		{
			// Invalidates the narrowest area available: the cell if it is attached, else the whole
			// row, else the entire Table.
			if (Cell != null && Cell.DataGridView != null)
			{
				Cell.DataGridView.InvalidateCell(Cell);
			}
			else if (Row != null && Row.DataGridView != null)
			{
				Row.DataGridView.InvalidateRow(Row.Index);
			}
			else if (Table != null)
			{
				Table.Invalidate();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetFrameSize(Size size)
		{
			// Goes through Frame so that the minimum and maximum clamping applies, unlike
			// assigning Size directly.
			Frame = new Rectangle(Location, size);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetFrameOrigin(Point point)
		{
			Frame = new Rectangle(point, Size);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetNeedsDisplay()
		{
			// While layout is suspended, redraw requests are dropped, not queued, so callers must
			// request a redraw after resuming.
			if (!mSuspendLayout)
			{
				Invalidate();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetNeedsDisplayInRect(Rectangle rect)
		{
			if (!mSuspendLayout)
			{
				Invalidate();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual bool CheckEnable()
		{
			return Enabled;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnResize(EventArgs e)
		{
			// Marks the element as actionable before running both sizing hooks, in the opposite
			// order from the skCanAction setter.
			mCanAction = true;
			AdjustSizeByBackgroudImage();
			AdjustSize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Dispose(bool disposing)
		{
		}

		/// <summary>
		/// The setter clamps the size, and a zero limit disables that bound. Minimums are applied
		/// before maximums, so a maximum wins if the two conflict. For example, with MinimumSize
		/// (20,0) and MaximumSize (100,30), a requested (10,50) becomes (20,30). With a minimum
		/// width of 50 and a maximum width of 40, the result is 40.
		/// </summary>
		public virtual Rectangle Frame
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return new Rectangle(Location, Size);
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				Point location = value.Location;
				Size size = value.Size;
				int num = size.Width;
				int num2 = size.Height;
				if (MinimumSize.Width > 0 && num < MinimumSize.Width)
				{
					num = MinimumSize.Width;
				}
				if (MinimumSize.Height > 0 && num2 < MinimumSize.Height)
				{
					num2 = MinimumSize.Height;
				}
				if (MaximumSize.Width > 0 && num > MaximumSize.Width)
				{
					num = MaximumSize.Width;
				}
				if (MaximumSize.Height > 0 && num2 > MaximumSize.Height)
				{
					num2 = MaximumSize.Height;
				}
				Size size2 = new Size(num, num2);
				// Assigns only when size or location changed; neither a redraw nor an event is
				// raised here.
				bool flag = Size != size2;
				bool flag2 = Location != location;
				if (flag || flag2)
				{
					Size = new Size(num, num2);
					Location = location;
				}
			}
		}

		public skMouseState skMouseState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mMouseState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mMouseState = value;
			}
		}

		public bool skIsMouseDown
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mIsMouseDown;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mIsMouseDown = value;
			}
		}

		/// <summary>
		/// Only code in the same assembly can set this rectangle; nothing shown here reads it.
		/// </summary>
		public Rectangle Bound
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBound;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			internal set
			{
				mBound = value;
			}
		}

		/// <summary>
		/// False by default, so mouse and focus state changes do not invalidate the element unless
		/// a subclass overrides this.
		/// </summary>
		public virtual bool AutoRefresh
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return false;
			}
		}

		public virtual skLineBreakMode skLineBreakMode
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mLineBreakMode;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mLineBreakMode = value;
			}
		}

		[Browsable(false)]
		public virtual bool IsSuspendLayout
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSuspendLayout;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSuspendLayout = value;
			}
		}

		[Browsable(false)]
		public virtual bool skSuperviewReceiveMessage
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSuperviewReceiveMessage;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSuperviewReceiveMessage = value;
			}
		}

		[Browsable(false)]
		public object skTag
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mTag;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTag = value;
			}
		}

		[Browsable(false)]
		public string skDescription
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mDescription;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mDescription = value;
			}
		}

		[Browsable(false)]
		public object skTagEx
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mTagEx;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTagEx = value;
			}
		}

		[Browsable(false)]
		public Type[] skViewTypes
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mViewTypes;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mViewTypes = value;
			}
		}

		[Browsable(false)]
		public object skViewParas
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mViewParas;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mViewParas = value;
			}
		}

		[Browsable(false)]
		public bool NeedsDisplay
		{
			// Set-only, and the assigned value is ignored: any assignment, even false, triggers
			// SetNeedsDisplay.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				SetNeedsDisplay();
			}
		}

		[Browsable(false)]
		public virtual bool skCanAction
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mCanAction;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// The sizing hooks run only when the value becomes true.
				mCanAction = value;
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
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mShowCaret;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mShowCaret = value;
			}
		}

		[Browsable(false)]
		public virtual Size skCaretSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mCaretSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mCaretSize = value;
			}
		}

		[Browsable(false)]
		public virtual Point skCaretLocation
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mCaretLocation;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mCaretLocation = value;
			}
		}

		public virtual Color skBackgroundColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Redraws only on a real colour change.
				if (mBackgroundColor != value)
				{
					mBackgroundColor = value;
					NeedsDisplay = true;
				}
			}
		}

		public virtual bool skAutoSizeByBackgroudImage
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mAutoSizeByBackgroudImage;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mAutoSizeByBackgroudImage = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual bool skAutoSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mAutoSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mAutoSize = value;
				AdjustSize();
				NeedsDisplay = true;
			}
		}

		public virtual string skSplitString
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSplit.GetString;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Replaces the split settings with a new skSplit built from the string.
				mSplit = new skSplit(value);
				NeedsDisplay = true;
			}
		}

		[Browsable(false)]
		public virtual skSplit skSplit
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mSplit;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mSplit = value;
				NeedsDisplay = true;
			}
		}

		public virtual Image skBackgroundImage
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundImage;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBackgroundImage = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual skImageState skBackgroundImageState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundImageState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBackgroundImageState = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual skImageAlignment skBackgroundImageAlign
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundImageAlign;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBackgroundImageAlign = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual bool skBackgroundImageStretch
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundImageStretch;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBackgroundImageStretch = value;
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		public virtual Color skBackgroundColorShadow
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mBackgroundColorShadow;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBackgroundColorShadow = value;
				NeedsDisplay = true;
			}
		}

		public virtual string skToolTip
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mToolTip;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Null is stored as an empty string, so GetTextAndToolTip never returns null from
				// this base implementation.
				if (value == null)
				{
					value = string.Empty;
				}
				mToolTip = value;
				AdjustSize();
				NeedsDisplay = true;
			}
		}

		/// <summary>
		/// Resolution order is the owning cell's grid, then the row's grid, then Table; the result
		/// is null when none is set.
		/// </summary>
		public DataGridView DataGridView
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (Cell != null && Cell.DataGridView != null)
				{
					return Cell.DataGridView;
				}
				if (Row != null && Row.DataGridView != null)
				{
					return Row.DataGridView;
				}
				return Table;
			}
		}

		public virtual IntPtr Handle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				DataGridView dataGridView = DataGridView;
				if (dataGridView == null)
				{
					// An element with no host reports a zero handle instead of throwing.
					return IntPtr.Zero;
				}
				return dataGridView.Handle;
			}
		}

		public virtual bool InvokeRequired
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				DataGridView dataGridView = DataGridView;
				if (dataGridView == null)
				{
					// With no host, this reports false, so callers run their work inline on the
					// current thread.
					return false;
				}
				return dataGridView.InvokeRequired;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual string GetTextAndToolTip()
		{
			return mToolTip;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMarginChanged(EventArgs e)
		{
			AdjustSize();
			Invalidate();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnPaddingChanged(EventArgs e)
		{
			AdjustSize();
			Invalidate();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnTextChanged(EventArgs e)
		{
			AdjustSize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnFontChanged(EventArgs e)
		{
			AdjustSize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnClick(EventArgs e)
		{
			// Listeners receive EventArgs.Empty, not the mouse arguments passed in.
			Click?.Invoke(this, EventArgs.Empty);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void ShowCaret()
		{
			if (mShowCaret)
			{
				Size size = (mCaretSize.IsEmpty ? new Size(1, Height - 2) : mCaretSize);
				if (mCaretLocation.IsEmpty)
				{
					_ = new Point((Width - size.Width) / 2, (Height - size.Height) / 2);
				}
				else
				{
					_ = mCaretLocation;
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void AdjustSizeByBackgroudImage()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void AdjustSize()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnGotFocus(EventArgs e)
		{
			// Calls the caret hook and refreshes only if AutoRefresh is on.
			ShowCaret();
			if (AutoRefresh)
			{
				Invalidate();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnLostFocus(EventArgs e)
		{
			// The system caret is hidden only when this element uses one.
			if (mShowCaret)
			{
				GuiDllImport.HideCaret();
			}
			if (AutoRefresh)
			{
				Invalidate();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseMove(MouseEventArgs e)
		{
			// The recorded position is what OnMouseUp compares against to decide whether a click
			// happened.
			mMousePosition = e.Location;
			if (mIsMouseDown)
			{
				ItemDrag?.Invoke(this, e);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseDown(MouseEventArgs e)
		{
			mIsMouseDown = true;
			mMousePosition = e.Location;
			// State changes trigger a redraw only on transition, and only when AutoRefresh is on.
			if (mMouseState != skMouseState.MouseDown)
			{
				mMouseState = skMouseState.MouseDown;
				if (AutoRefresh)
				{
					Invalidate();
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseUp(MouseEventArgs e)
		{
			// Computed before mMousePosition is overwritten. Click fires when the release point
			// equals the last recorded position (from mouse down or the latest move) and
			// CheckEnable passes. For example, pressing at (5,5) and releasing at (5,5) clicks;
			// pressing at (5,5), moving to (8,5) and releasing at (8,5) also clicks, because the
			// move updated the position.
			bool num = mMousePosition == e.Location && CheckEnable();
			mIsMouseDown = false;
			mMousePosition = e.Location;
			if (mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;
				if (AutoRefresh)
				{
					Invalidate();
				}
			}
			if (num)
			{
				// Click is raised after the state has already switched to hover, so handlers see
				// the post-release state.
				OnClick(e);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseEnter(MouseEventArgs e)
		{
			if (mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;
				if (AutoRefresh)
				{
					Invalidate();
				}
			}

			string textAndToolTip = GetTextAndToolTip();
			// mHasShowToolTip limits the tooltip to once per hover; OnMouseLeave resets it. It is
			// anchored to the element's rectangle with a (0,10) offset.
			if (!mHasShowToolTip && !string.IsNullOrEmpty(textAndToolTip))
			{
				mHasShowToolTip = true;
				MyControl.ShowToolTip(textAndToolTip, DataGridView, new Rectangle(Location, Size), new Point(0, 10), -1, null);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseLeave(EventArgs e)
		{
			// Leaving clears the pressed flag, so ItemDrag stops and a later release elsewhere
			// cannot count as a click.
			mIsMouseDown = false;
			mMousePosition = Point.Empty;
			if (mMouseState != skMouseState.MouseLeave)
			{
				mMouseState = skMouseState.MouseLeave;
				if (AutoRefresh)
				{
					Invalidate();
				}
			}
			if (mHasShowToolTip)
			{
				MyControl.HideToolTip(DataGridView);
			}
			mHasShowToolTip = false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnCopyValue()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnPasteValue()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnSelectAll()
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnKeyDown(KeyEventArgs e)
		{
			// Only Control-modified keys are handled: Ctrl+C, Ctrl+V and Ctrl+A go to the copy,
			// paste and select-all hooks. Exceptions thrown by overrides are logged and swallowed,
			// so key handling never propagates them.
			try{
				if (!e.Control)
					return;

				if(e.KeyCode == Keys.C)
				{
					OnCopyValue();
					return;
				}

				if(e.KeyCode == Keys.V)
				{
					OnPasteValue();
					return;
				}

				if(e.KeyCode == Keys.A)
				{
					OnSelectAll();
					return;
				}
			} catch (Exception e2) {
				Common.LogException(e2.ToString(),"OnKeyDown");
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void DrawBackground(Graphics g)
		{
			// Draws in the same coordinates as Location, so the Graphics origin must match the
			// space Location is measured in.
			Rectangle rect = new Rectangle(Location, Size);
			skGuiHelper.FillRect(g, rect, mBackgroundColor, true);
			DrawBackgroundImage(g, rect);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
			if (mBackgroundImage != null)
			{
				// A plain image draw is used only when there is no split and one image state.
				// Otherwise the image is sliced horizontally by split, Enabled and mouse state.
				if (mSplit.IsEmpty && mBackgroundImageState == skImageState.OneState)
				{
					skGuiHelper.DrawBackgroudImage(g, rect, mBackgroundImage, mBackgroundImageAlign, mBackgroundImageStretch);
				}
				else
				{
					skGuiHelper.DrawImage(g, rect, mSplit, mBackgroundImage, Enabled, mMouseState, mBackgroundImageState, skImageLayout.Horizontal, false);
				}
			}
			// The shadow colour is painted over the image as a final tint; leaving it at
			// Color.Empty skips this step.
			if (mBackgroundColorShadow != Color.Empty)
			{
				skGuiHelper.FillRect(g, rect, mBackgroundColorShadow, true);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnPaint(Graphics g)
		{
			// Quality modes are set on the shared Graphics before drawing and are not restored
			// afterwards.
			g.InterpolationMode = InterpolationMode.HighQualityBicubic;
			g.SmoothingMode = SmoothingMode.HighQuality;
			DrawBackground(g);
		}
	}
}
