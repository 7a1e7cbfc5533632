using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Container on skControlBorder: it holds child controls, draws the sk background and border,
	/// and scrolls its children itself. HorizontalScroll and VerticalScroll describe the scroll
	/// range in the WinForms way (Maximum is the content extent, LargeChange the visible extent);
	/// AutoScrollPosition is read as a negative offset and set as a positive one, and setting it
	/// moves the children.
	/// </summary>
	public class skPanel : skControlBorder
	{
		/// <summary>
		/// Scroll range and position of one direction.
		/// </summary>
		public class skScrollProperties
		{
			public int Minimum { get; set; }

			public int Maximum { get; set; }

			public int SmallChange { get; set; }

			public int LargeChange { get; set; }

			public int Value { get; set; }

			public bool Visible { get; set; }

			public bool Enabled { get; set; }

			public skScrollProperties()
			{
				SmallChange = 10;
				Enabled = true;
			}
		}

		/// <summary>
		/// Plain border as the designers set it: which sides are drawn and their colour. Changing
		/// it sets the panel's border type and stroke colour.
		/// </summary>
		[TypeConverter(typeof(ExpandableObjectConverter))]
		public class skPanelBorder
		{
			private readonly skPanel mOwner;

			private bool mLeft = true;

			private bool mTop = true;

			private bool mRight = true;

			private bool mBottom = true;

			public skPanelBorder(skPanel owner)
			{
				mOwner = owner;
			}

			public bool Left
			{
				get { return mLeft; }
				set { mLeft = value; Apply(); }
			}

			public bool Top
			{
				get { return mTop; }
				set { mTop = value; Apply(); }
			}

			public bool Right
			{
				get { return mRight; }
				set { mRight = value; Apply(); }
			}

			public bool Bottom
			{
				get { return mBottom; }
				set { mBottom = value; Apply(); }
			}

			public Color Color
			{
				get { return mOwner.mBorderStrokeColor; }
				set { mOwner.mBorderStrokeColor = value; Apply(); }
			}

			private void Apply()
			{
				skBorderType type = skBorderType.None;
				if (mLeft)
					type |= skBorderType.Left;
				if (mTop)
					type |= skBorderType.Top;
				if (mRight)
					type |= skBorderType.Right;
				if (mBottom)
					type |= skBorderType.Bottom;
				mOwner.mBorderType = type;
				if (mOwner.mBorderWidth <= 0)
					mOwner.mBorderWidth = 1;
				mOwner.Invalidate();
			}
		}

		protected skPanelBorder mBorder;

		protected skScrollProperties mHorizontalScroll = new skScrollProperties();

		protected skScrollProperties mVerticalScroll = new skScrollProperties();

		protected bool mAutoScroll;

		protected bool mShowHorizontalScroll = true;

		protected bool mShowVerticalScroll = true;

		protected bool mWrapContents = true;

		protected bool mAutoMargin;

		protected Point mScrollOffset;

		protected Image mBackgroundImageLeave;

		protected Image mBackgroundImageHover;

		protected Image mBackgroundImageDown;

		protected Color mBorderColor;

		public skPanel()
		{
			mBorder = new skPanelBorder(this);
			this.SetStyle(ControlStyles.ContainerControl | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint, true);
		}

		[Browsable(false)]
		public skScrollProperties HorizontalScroll
		{
			get { return mHorizontalScroll; }
		}

		[Browsable(false)]
		public skScrollProperties VerticalScroll
		{
			get { return mVerticalScroll; }
		}

		protected bool HScroll
		{
			get { return mHorizontalScroll.Visible; }
			set { mHorizontalScroll.Visible = value; }
		}

		protected bool VScroll
		{
			get { return mVerticalScroll.Visible; }
			set { mVerticalScroll.Visible = value; }
		}

		public virtual bool AutoScroll
		{
			get { return mAutoScroll; }
			set
			{
				mAutoScroll = value;
				UpdateScrollRange();
			}
		}

		public bool ShowHorizontalScroll
		{
			get { return mShowHorizontalScroll; }
			set { mShowHorizontalScroll = value; }
		}

		public bool ShowVerticalScroll
		{
			get { return mShowVerticalScroll; }
			set { mShowVerticalScroll = value; }
		}

		public bool WrapContents
		{
			get { return mWrapContents; }
			set
			{
				mWrapContents = value;
				PerformLayout();
			}
		}

		/// <summary>
		/// When true, the panel's own margin follows its border padding.
		/// </summary>
		public bool skAutoMargin
		{
			get { return mAutoMargin; }
			set
			{
				mAutoMargin = value;
				if (value)
					this.Margin = mBorderPadding;
			}
		}

		public Image skBackgroundImageLeave
		{
			get { return mBackgroundImageLeave; }
			set
			{
				mBackgroundImageLeave = value;
				Invalidate();
			}
		}

		public Image skBackgroundImageHover
		{
			get { return mBackgroundImageHover; }
			set
			{
				mBackgroundImageHover = value;
				Invalidate();
			}
		}

		public Image skBackgroundImageDown
		{
			get { return mBackgroundImageDown; }
			set
			{
				mBackgroundImageDown = value;
				Invalidate();
			}
		}

		/// <summary>
		/// Offset of the content: negative when scrolled, as in ScrollableControl. Setting it takes
		/// the positive distance and moves the children.
		/// </summary>
		[Browsable(false)]
		public Point AutoScrollPosition
		{
			get { return new Point(-mScrollOffset.X, -mScrollOffset.Y); }
			set { ScrollTo(Math.Abs(value.X), Math.Abs(value.Y)); }
		}

		protected virtual void ScrollTo(int x, int y)
		{
			int maxX = Math.Max(0, mHorizontalScroll.Maximum - this.ClientSize.Width);
			int maxY = Math.Max(0, mVerticalScroll.Maximum - this.ClientSize.Height);
			x = Math.Max(0, Math.Min(x, maxX));
			y = Math.Max(0, Math.Min(y, maxY));
			int dx = mScrollOffset.X - x;
			int dy = mScrollOffset.Y - y;
			if (dx == 0 && dy == 0)
				return;
			mScrollOffset = new Point(x, y);
			mHorizontalScroll.Value = x;
			mVerticalScroll.Value = y;
			this.SuspendLayout();
			foreach (Control ctl in this.Controls)
				ctl.Location = new Point(ctl.Left + dx, ctl.Top + dy);
			this.ResumeLayout(false);
			Invalidate();
		}

		/// <summary>
		/// Recomputes the scroll ranges from the children's extent.
		/// </summary>
		public virtual void UpdateScrollRange()
		{
			int width = GetActualWidth();
			int height = GetActualHeight();
			mHorizontalScroll.Maximum = Math.Max(width, this.ClientSize.Width);
			mHorizontalScroll.LargeChange = this.ClientSize.Width;
			mVerticalScroll.Maximum = Math.Max(height, this.ClientSize.Height);
			mVerticalScroll.LargeChange = this.ClientSize.Height;
			if (mAutoScroll)
			{
				mHorizontalScroll.Visible = mShowHorizontalScroll && width > this.ClientSize.Width;
				mVerticalScroll.Visible = mShowVerticalScroll && height > this.ClientSize.Height;
			}
		}

		/// <summary>
		/// Width of the content: the right edge of the farthest visible child, unscrolled.
		/// </summary>
		public virtual int GetActualWidth()
		{
			int right = 0;
			foreach (Control ctl in this.Controls)
			{
				if (ctl.Visible)
					right = Math.Max(right, ctl.Right + ctl.Margin.Right + mScrollOffset.X);
			}
			return right + this.Padding.Right;
		}

		/// <summary>
		/// Height of the content: the bottom edge of the lowest visible child, unscrolled.
		/// </summary>
		public virtual int GetActualHeight()
		{
			int bottom = 0;
			foreach (Control ctl in this.Controls)
			{
				if (ctl.Visible)
					bottom = Math.Max(bottom, ctl.Bottom + ctl.Margin.Bottom + mScrollOffset.Y);
			}
			return bottom + this.Padding.Bottom;
		}

		/// <summary>
		/// The child whose Name is the key, or null.
		/// </summary>
		public virtual Control GetControl(string name)
		{
			foreach (Control ctl in this.Controls)
			{
				if (ctl.Name == name)
					return ctl;
			}
			return null;
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public skPanelBorder Border
		{
			get { return mBorder; }
		}

		/// <summary>
		/// Colour of the plain border that the designers set; it is the stroke colour.
		/// </summary>
		public Color BorderColor
		{
			get { return mBorderStrokeColor; }
			set
			{
				mBorderStrokeColor = value;
				if (mBorderType == skBorderType.None && value != Color.Empty)
					mBorderType = skBorderType.FullBorder;
				Invalidate();
			}
		}

		/// <summary>
		/// Background colour as the designers name it.
		/// </summary>
		public Color BackgroundColor
		{
			get { return skBackgroundColor; }
			set { skBackgroundColor = value; }
		}

		protected override void OnMouseWheel(MouseEventArgs e)
		{
			base.OnMouseWheel(e);
			if (!mAutoScroll)
				return;
			int step = mVerticalScroll.SmallChange * 3;
			if (mVerticalScroll.Visible)
				ScrollTo(mScrollOffset.X, mScrollOffset.Y - Math.Sign(e.Delta) * step);
			else if (mHorizontalScroll.Visible)
				ScrollTo(mScrollOffset.X - Math.Sign(e.Delta) * step, mScrollOffset.Y);
		}

		protected override void OnLayout(LayoutEventArgs levent)
		{
			base.OnLayout(levent);
			UpdateScrollRange();
		}

		/// <summary>
		/// Picks the background image for the mouse state when state images are set.
		/// </summary>
		protected override void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
			Image img = null;
			if (mMouseState == skMouseState.MouseDown)
				img = mBackgroundImageDown;
			else if (mMouseState == skMouseState.MouseHover || mMouseState == skMouseState.MouseEnter)
				img = mBackgroundImageHover;
			if (img == null && mBackgroundImageLeave != null)
				img = mBackgroundImageLeave;
			if (img == null)
			{
				base.DrawBackgroundImage(g, rect);
				return;
			}
			if (mSplit.IsEmpty)
				skGuiHelper.DrawBackgroudImage(g, rect, img, mBackgroundImageAlign, mBackgroundImageStretch);
			else
				skGuiHelper.DrawImage(g, rect, mSplit, img, this.Enabled, mMouseState, mBackgroundImageState, skImageLayout.Horizontal, false);
		}
	}
}
