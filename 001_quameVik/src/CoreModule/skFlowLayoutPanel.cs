/*
 * Arranges the visible child controls one after another in rows or columns, and paints an optional
 * group title and an empty-state picture and message. Nearly every property setter stores its
 * value and calls AutoLayout. Resizing, adding a child or removing a child also call it.
 * AutoLayout moves the children relative to the scroll offset, stores how many it placed in
 * mVisibleItemCount and updates the scroll range. OnPaint then uses that count to decide whether
 * to draw the empty state.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skFlowLayoutPanel : skPanel
	{
		private string noDataText = "尚无数据";
		private Font noDataTextFont = new System.Drawing.Font("微软雅黑", 12f);
		private Color noDataTextColor = Color.Black;
		private Point groupNameOffset = new Point();
		private int marginItem = 6;
		private int groupNamePlaceItem;
		protected bool mShowGroup;
		private bool showGrid = true;
		private bool autoSizeSubview = true;
		private int rowCount = 1;
		private Image noDataImage = null;
		private string groupName = null;
		private Font groupNameFont = new System.Drawing.Font("微软雅黑", 12f);
		private Color groupNameColor = Color.Black;
		private int gridSpacing = 3;
		private Color gridColor = Color.FromArgb(240, 240, 240);
		private FlowDirection flowDirection = System.Windows.Forms.FlowDirection.LeftToRight;
		private Image splitImage = null;
		protected bool mShowNoData = false;
		private bool isLayouting = false;
		private bool layoutSuspended = false;
		/// <summary>
		/// When true, the panel grows or shrinks to its content after each layout.
		/// </summary>
		protected bool mAutoSizeScrollView;
		/// <summary>
		/// Number of items the last layout placed.
		/// </summary>
		protected int mVisibleItemCount;
		private int noDataTextPosition;
		private bool customNoDataTextPosition;

		[Browsable(false)]
		public override bool IsSuspendLayout
		{
			get { return layoutSuspended; }
			// Both this flag and the base mSuspendLayout are set because AutoLayout checks each of
			// them. Clearing the flag runs one full layout with a repaint, which applies any
			// changes made while layout was suspended.
			set
			{
				layoutSuspended = value;
				mSuspendLayout = value;
				if (!value)
					AutoLayout(true);
			}
		}

		/// <summary>
		/// Distance of the empty-state message below the empty-state picture, used when
		/// skCustomNoDataTextPosition is true.
		/// </summary>
		public int skNoDataTextPosition
		{
			get { return noDataTextPosition; }
			set
			{
				noDataTextPosition = value;
				Invalidate();
			}
		}

		public bool skCustomNoDataTextPosition
		{
			get { return customNoDataTextPosition; }
			set
			{
				customNoDataTextPosition = value;
				Invalidate();
			}
		}

		public skFlowLayoutPanel()
		{
			mAutoScroll = true;
		}

		/// <summary>
		/// Scrolls so that the child is fully visible.
		/// </summary>
		public void ScrollControlIntoView(Control ctl)
		{
			// AutoLayout places children at positions that already subtract the scroll offset, so
			// a negative Top means the child is that far above the view. For example, with a
			// scroll offset of 100 and Top = -30, the new offset is 70. With a client height of
			// 200 and Bottom = 250, the new offset is 150. Only one edge per axis is corrected,
			// and the top and left edges win.
			if (ctl == null || !this.Controls.Contains(ctl))
				return;
			int x = mScrollOffset.X;
			int y = mScrollOffset.Y;
			if (ctl.Top < 0)
				y += ctl.Top;
			else if (ctl.Bottom > this.ClientSize.Height)
				y += ctl.Bottom - this.ClientSize.Height;
			if (ctl.Left < 0)
				x += ctl.Left;
			else if (ctl.Right > this.ClientSize.Width)
				x += ctl.Right - this.ClientSize.Width;
			ScrollTo(x, y);
		}

		public bool skAutoSizeSubview
		{
			get { return autoSizeSubview; }
			set
			{
				autoSizeSubview = value;
				AutoLayout(true);
			}
		}

		public string skGroupName
		{
			get { return groupName; }
			set
			{
				groupName = value;
				AutoLayout(true);
			}
		}

		public Font skGroupNameFont
		{
			get { return groupNameFont; }
			set
			{
				groupNameFont = value;
				AutoLayout(true);
			}
		}

		public Color skGroupNameColor
		{
			get { return groupNameColor; }
			set
			{
				groupNameColor = value;
				AutoLayout(true);
			}
		}

		public Color skGridColor
		{
			get { return gridColor; }
			set
			{
				gridColor = value;
				AutoLayout(true);
			}
		}

		public int skMarginItem
		{
			get { return marginItem; }
			set
			{
				marginItem = value;
				AutoLayout(true);
			}
		}

		public int skGroupNamePlaceItem
		{
			get { return groupNamePlaceItem; }
			set
			{
				groupNamePlaceItem = value;
				AutoLayout(true);
			}
		}

		public Point skGroupNameOffset
		{
			get { return groupNameOffset; }
			set
			{
				groupNameOffset = value;
				AutoLayout(true);
			}
		}

		public bool skShowGroup
		{
			get { return mShowGroup; }
			set
			{
				mShowGroup = value;
				AutoLayout(true);
			}
		}

		public bool skShowGrid
		{
			get { return showGrid; }
			set
			{
				showGrid = value;
				AutoLayout(true);
			}
		}

		public FlowDirection skFlowDirection
		{
			get { return flowDirection; }
			set
			{
				flowDirection = value;
				AutoLayout(true);
			}
		}

		public Image skSplitImage
		{
			get { return splitImage; }
			set
			{
				splitImage = value;
				AutoLayout(true);
			}
		}

		public bool skShowNoData
		{
			get { return mShowNoData; }
			set
			{
				mShowNoData = value;
				AutoLayout(true);
			}
		}

		public Image skNoDataImage
		{
			get { return noDataImage; }
			set
			{
				noDataImage = value;
				AutoLayout(true);
			}
		}

		public string skNoDataText
		{
			get { return noDataText; }
			set
			{
				noDataText = value;
				AutoLayout(true);
			}
		}

		public Font skNoDataTextFont
		{
			get { return noDataTextFont; }
			set
			{
				noDataTextFont = value;
				AutoLayout(true);
			}
		}

		public Color skNoDataTextColor
		{
			get { return noDataTextColor; }
			set
			{
				noDataTextColor = value;
				AutoLayout(true);
			}
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			AutoLayout(false);
		}

		protected override void OnControlAdded(ControlEventArgs e)
		{
			base.OnControlAdded(e);
			AutoLayout(true);
		}

		protected override void OnControlRemoved(ControlEventArgs e)
		{
			base.OnControlRemoved(e);
			AutoLayout(true);
		}

		/// <summary>
		/// Does nothing here and returns true. AutoLayout calls it after each pass when
		/// mAutoSizeScrollView is set, so a subclass can override it to resize the panel.
		/// </summary>
		public virtual bool AutoSizeByScrollView()
		{
			return true;
		}

		public virtual void AutoLayout(bool refreshUI = false)
		{
			// A call made while a pass is already running returns at once, as does any call while
			// layout is suspended. Such a call does not queue another pass.
			if (mSuspendLayout || layoutSuspended || isLayouting)
				return;
			isLayouting = true;
			try
			{
				// Visible children flow in their collection order, one after another with
				// marginItem between them; with WrapContents a row or column that is full starts
				// a new one.
				bool horizontal = flowDirection == FlowDirection.LeftToRight || flowDirection == FlowDirection.RightToLeft;
				// Positions start at the padding minus the scroll offset, so children are placed
				// in scrolled coordinates. For example, Padding.Top = 5 and a scroll Y of 40 give
				// top = -35.
				int left = this.Padding.Left - mScrollOffset.X;
				int top = this.Padding.Top - mScrollOffset.Y;
				// Room for the group title is its font height plus groupNamePlaceItem. OnPaint
				// draws the title at the padding, not at this scrolled top.
				if (mShowGroup && !string.IsNullOrEmpty(groupName))
					top += groupNameFont.Height + groupNamePlaceItem;
				int x = left;
				int y = top;
				int lineExtent = 0;
				int count = 0;
				int limitWidth = this.ClientSize.Width - this.Padding.Right;
				int limitHeight = this.ClientSize.Height - this.Padding.Bottom;
				this.SuspendLayout();
				foreach (Control ctl in this.Controls)
				{
					if (!ctl.Visible)
						continue;
					if (horizontal)
					{
						// The x > left test keeps the first item of a line in place even when it
						// alone is wider than the limit. For example, with a width limit of 300,
						// 100-wide items and a margin of 6, items go at x = 0, 106 and 212. The
						// fourth would start at 318, so it wraps to x = 0, one tallest-item height
						// plus 6 further down.
						if (mWrapContents && x > left && x + ctl.Width > limitWidth)
						{
							x = left;
							y += lineExtent + marginItem;
							lineExtent = 0;
						}
						ctl.Location = new Point(x, y);
						x += ctl.Width + marginItem;
						lineExtent = Math.Max(lineExtent, ctl.Height);
					}
					else
					{
						if (mWrapContents && y > top && y + ctl.Height > limitHeight)
						{
							y = top;
							x += lineExtent + marginItem;
							lineExtent = 0;
						}
						// In a single column, each child is stretched to the client width minus
						// the horizontal padding.
						if (autoSizeSubview && !mWrapContents)
							ctl.Width = this.ClientSize.Width - this.Padding.Horizontal;
						ctl.Location = new Point(x, y);
						y += ctl.Height + marginItem;
						// lineExtent holds the widest child in the current column, which sets how
						// far the next column moves right.
						lineExtent = Math.Max(lineExtent, ctl.Width);
					}
					count++;
				}
				// Resumes without forcing a layout, so the positions just set are kept as they
				// are.
				this.ResumeLayout(false);
				mVisibleItemCount = count;
				// The scroll range is updated after all children have been placed, so it reflects
				// their new positions.
				UpdateScrollRange();
				if (mAutoSizeScrollView)
					AutoSizeByScrollView();
			}
			finally
			{
				isLayouting = false;
			}
			// The repaint runs only after the guard has been released, and only when asked for.
			// OnResize passes false.
			if (refreshUI)
				Invalidate();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			Graphics g = e.Graphics;
			if (mShowGroup && !string.IsNullOrEmpty(groupName))
			{
				skGuiHelper.DrawString(g, groupName, groupNameColor, groupNameFont, new Point(this.Padding.Left + groupNameOffset.X, this.Padding.Top + groupNameOffset.Y));
			}
			// The empty state is drawn only when it is enabled and the last layout placed no
			// visible child.
			if (!mShowNoData || mVisibleItemCount > 0)
				return;
			// The empty state: the picture in the middle and the message below it.
			int y = this.ClientSize.Height / 2;
			if (noDataImage != null)
			{
				Rectangle rectImage = new Rectangle((this.ClientSize.Width - noDataImage.Width) / 2, (this.ClientSize.Height - noDataImage.Height) / 2, noDataImage.Width, noDataImage.Height);
				g.DrawImage(noDataImage, rectImage);
				// For example, with a client height of 400 and a picture height of 100, the
				// picture spans 150 to 250 and the message starts at 260 by default.
				y = rectImage.Bottom + (customNoDataTextPosition ? noDataTextPosition : 10);
			}
			else if (customNoDataTextPosition)
			{
				// With no picture, the custom position is measured from the top of the client
				// area.
				y = noDataTextPosition;
			}
			if (!string.IsNullOrEmpty(noDataText))
			{
				// The band spans the full width and is 4 pixels taller than the font, with the
				// text centered inside it.
				Rectangle rectText = new Rectangle(0, y, this.ClientSize.Width, noDataTextFont.Height + 4);
				skGuiHelper.DrawString(g, noDataText, noDataTextColor, noDataTextFont, rectText, ContentAlignment.MiddleCenter);
			}
		}
	}
}
