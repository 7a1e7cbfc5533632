using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using quameVik.FixDrawColor;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Base for the custom-drawn controls. It holds the appearance settings (background colour and
	/// image, caret, auto-size, line breaking) and the mouse, keyboard, paint and layout hooks that
	/// derived controls override.
	/// </summary>
	public class skControl : Control
	{
		/// <summary>
		/// Backing delegate for the ItemDrag event, kept apart from the Control event list.
		/// </summary>
		private EventHandler mItemDragHandler;

		/// <summary>
		/// Backing delegate for the ItemClick event.
		/// </summary>
		private EventHandler mItemClickHandler;

		/// <summary>
		/// Current hover/press state that the mouse hooks share with subclasses.
		/// </summary>
		protected skMouseState mMouseState;

		protected bool mIsMouseDown;

		/// <summary>
		/// Where the press began, in client coordinates, so a later move can be compared against
		/// it.
		/// </summary>
		protected Point mMouseDownLocation;

		protected bool mShowCaret;

		protected Size mCaretSize;

		protected Point mCaretLocation;

		protected bool mCanAction;

		protected bool mSuperviewReceiveMessage;

		protected bool mUseHandCursor;

		protected Color mBackgroundColor;

		protected Color mBackgroundColorShadow;

		/// <summary>
		/// The size, location and location in the window last seen, so layout work can tell whether
		/// anything actually changed.
		/// </summary>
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

		/// <summary>
		/// Set while a batch of changes is applied, so layout is not redone for each one.
		/// </summary>
		protected bool mSuspendLayout;

		private object mTag;

		private string mDescription;

		private object mTagEx;

		private Type[] mViewTypes;

		private object mViewParas;

		/// <summary>
		/// Subclasses override this to turn off the automatic repaint after a property change; the
		/// base class always returns true.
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
				return default(skLineBreakMode);
			}
			set
			{
			}
		}

		/// <summary>
		/// Browsable(false) keeps these runtime-only members out of the designer property grid.
		/// </summary>
		[Browsable(false)]
		public virtual bool IsSuspendLayout
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public virtual bool skSuperviewReceiveMessage
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public object skTag
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public string skDescription
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public object skTagEx
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public Type[] skViewTypes
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public object skViewParas
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		/// <summary>
		/// Write-only, in the style of a dirty flag; it has no getter to read back.
		/// </summary>
		[Browsable(false)]
		public bool NeedsDisplay
		{
			set
			{
			}
		}

		[Browsable(false)]
		public virtual bool skCanAction
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public virtual bool skShowCaret
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public virtual Size skCaretSize
		{
			get
			{
				return default(Size);
			}
			set
			{
			}
		}

		[Browsable(false)]
		public virtual Point skCaretLocation
		{
			get
			{
				return default(Point);
			}
			set
			{
			}
		}

		public virtual Color skBackgroundColor
		{
			get
			{
				return default(Color);
			}
			set
			{
			}
		}

		public virtual bool skAutoSizeByBackgroudImage
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		public virtual bool skAutoSize
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		public virtual string skSplitString
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		[Browsable(false)]
		public virtual skSplit skSplit
		{
			get
			{
				return default(skSplit);
			}
			set
			{
			}
		}

		public virtual Image skBackgroundImage
		{
			get
			{
				return null;
			}
			set
			{
			}
		}

		public virtual skImageAlignment skBackgroundImageAlign
		{
			get
			{
				return default(skImageAlignment);
			}
			set
			{
			}
		}

		public virtual bool skBackgroundImageStretch
		{
			get
			{
				return true;
			}
			set
			{
			}
		}

		public virtual Color skBackgroundColorShadow
		{
			get
			{
				return default(Color);
			}
			set
			{
			}
		}

		/// <summary>
		/// Bounds of the control within its parent, as a single rectangle.
		/// </summary>
		public virtual Rectangle Frame
		{
			get
			{
				return default(Rectangle);
			}
			set
			{
			}
		}

		public event EventHandler ItemDrag
		{
			add
			{
			}
			remove
			{
			}
		}

		public event EventHandler ItemClick
		{
			add
			{
			}
			remove
			{
			}
		}

		public skControl()
		{
		}

		/// <summary>
		/// Virtual so that subclasses can react to a size change made through the frame API.
		/// </summary>
		public virtual void SetFrameSize(Size size)
		{
		}

		public virtual void SetFrameOrigin(Point point)
		{
		}

		public virtual void SetNeedsDisplay()
		{
		}

		public virtual void SetNeedsDisplayInRect(Rectangle rect)
		{
		}

		public virtual void UpdateSubviewsBackgroundColor()
		{
		}

		/// <summary>
		/// Subclasses override this to block interaction; the base class always reports enabled.
		/// </summary>
		protected virtual bool CheckEnable()
		{
			return true;
		}

		protected override void OnResize(EventArgs e)
		{
		}

		protected override void Dispose(bool disposing)
		{
		}

		/// <summary>
		/// Fits the control to its background image when skAutoSizeByBackgroudImage asks for it.
		/// </summary>
		protected virtual void AdjustSizeByBackgroudImage()
		{
		}

		public virtual void AdjustSize()
		{
		}

		protected override void OnMarginChanged(EventArgs e)
		{
		}

		protected override void OnPaddingChanged(EventArgs e)
		{
		}

		protected override void OnTextChanged(EventArgs e)
		{
		}

		protected override void OnFontChanged(EventArgs e)
		{
		}

		protected override void OnClick(EventArgs e)
		{
		}

		protected virtual void ShowCaret()
		{
		}

		protected override void OnGotFocus(EventArgs e)
		{
		}

		protected override void OnLostFocus(EventArgs e)
		{
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
		}

		protected override void OnMouseEnter(EventArgs e)
		{
		}

		protected override void OnMouseLeave(EventArgs e)
		{
		}

		/// <summary>
		/// Separate from OnMouseLeave so a subclass can check for a missed leave, for example after
		/// a capture ends.
		/// </summary>
		protected virtual void CheckMouseLeave()
		{
		}

		/// <summary>
		/// Copy, paste and select-all hooks that subclasses can route keyboard shortcuts to.
		/// </summary>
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
		}

		/// <summary>
		/// Paint order for subclasses: the background colour first, then the image over it.
		/// </summary>
		protected virtual void DrawBackground(Graphics g, Rectangle rect)
		{
		}

		protected virtual void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
		}

		protected override void OnPaint(PaintEventArgs e)
		{
		}
	}
}
