/*
 * Gives a table row input handling, focus caret and border and background painting. Mouse handlers
 * keep the row's mMouseState up to date and pass each event to the visible cells in mCells by
 * testing each cell's ClientRectangle. OnPaint2 later reads that state, along with mChecked, to
 * pick hover, down or checked border colours. A mouse press records the pointer location in
 * mMousePosition, mouse moves update it, and OnMouseUp1 compares it with the release point to
 * decide whether to raise OnClick3. Appearance setters store their value and repaint, either
 * through Invalidate or by setting NeedsDisplay, and every repaint goes through
 * DataGridView.InvalidateRow for this row's Index.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

using quameVik.CoreFoundation;
using quameVik.CoreModule.DictNet;

namespace quameVik.CoreModule
{
	/// <summary>
	/// 父类 - 为界面设计器提供的修饰类，属于外观样式根节点控件，为DataGridViewRow添加界面功能。
	/// </summary>
	public partial class pdTreeNode : skTableRow
	{
		#region Interface - 放在最前边，以便查看

		/// <summary>
		/// 背景图对齐的方式
		/// </summary>
		public virtual skImageAlignment skBackgroundImageAlign
		{
			get
			{
				return mBackgroundImageAlign;
			}
			set
			{
				mBackgroundImageAlign = value;

				// The size is adjusted before NeedsDisplay is set, so the repaint uses the size
				// that matches the new alignment.
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		/// <summary>
		/// 背景图是否和控件等宽等高
		/// </summary>
		public virtual bool skBackgroundImageStretch
		{
			get
			{
				return mBackgroundImageStretch;
			}
			set
			{
				mBackgroundImageStretch = value;

				// Stretching changes how much room the image needs, so the size is recomputed
				// before the repaint is requested, just as in skBackgroundImageAlign.
				AdjustSizeByBackgroudImage();
				NeedsDisplay = true;
			}
		}

		/// <summary>
		/// 背景外层阴影颜色
		/// </summary>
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

		/// <summary>
		/// 设置控件的大小
		/// </summary>
		/// <param name="size">大小</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetFrameSize(Size size)
		{
		}

		/// <summary>
		/// 设置控件的位置
		/// </summary>
		/// <param name="point">位置</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetFrameOrigin(Point point)
		{

		}

		/// <summary>
		/// 重绘
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Invalidate()
		{
			// Repaints are skipped while the row has no grid or the table has suspended layout, so
			// every setter that calls Invalidate is silent during a batch update.
			if (DataGridView == null || Table.IsSuspendLayout)
			{
				return;
			}

			DataGridView.InvalidateRow(Index);
		}

		/// <summary>
		/// 设置需要重绘
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void SetNeedsDisplay()
		{
			// This only forwards to Invalidate, so it is skipped in the same cases: no grid, or
			// suspended layout.
			Invalidate();
		}

		/// <summary>
		/// 显示光标闪动
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void ShowCaret()
		{
			// mShowCaret switches the caret on or off. When mCaretSize or mCaretLocation is empty,
			// a default is computed from the row height and the grid width.
			if (mShowCaret)
			{
				Size size;

				if (!mCaretSize.IsEmpty)
				{
					size = mCaretSize;
				}
				else
				{
					// The default caret is one pixel wide and two pixels shorter than the row. A
					// 20-pixel row gives a 1 by 18 caret.
					size = new Size(1, Height - 2);
				}

				Point pos;

				if (!mCaretLocation.IsEmpty)
				{
					pos = mCaretLocation;
				}
				else
				{
					// The default position centres the caret, using integer division. With grid
					// width 200, row height 20 and size 1 by 18, this gives (99, 1).
					pos = new Point((DataGridView.Width - size.Width) / 2, (Height - size.Height) / 2);
				}

				GuiDllImport.ShowCaret(DataGridView.Handle, size, pos);
			}
		}

		/// <summary>
		/// 获得焦点事件
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnGotFocus(EventArgs e)
		{
			// The caret is shown before the repaint that AutoRefresh requests.
			ShowCaret();

			if (AutoRefresh)
			{
				Invalidate();
			}
		}

		/// <summary>
		/// 失去焦点事件
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnLostFocus(EventArgs e)
		{
			// HideCaret is called only when this row showed a caret, matching the check in
			// ShowCaret.
			if (mShowCaret)
			{
				GuiDllImport.HideCaret();
			}

			if (AutoRefresh)
			{
				Invalidate();
			}
		}

		/// <summary>
		/// 鼠标移动事件
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseMove1(MouseEventArgs e)
		{
			// The last pointer location is stored on every move. OnMouseUp1 compares against this
			// stored value, so a press followed by movement counts as a click only if the release
			// point equals the last recorded point.
			mMousePosition = e.Location;

			// While the button is held, only MouseMovePress is raised. Nothing else runs for a
			// move in this method.
			if (mIsMouseDown)
			{
				MouseMovePress?.Invoke(this, e);

				return;
			}
		}

		/// <summary>
		/// 鼠标按下
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseDown(MouseEventArgs e)
		{
			// The flag and the location set here are what OnMouseMove1 and OnMouseUp1 test later.
			mIsMouseDown = true;   //表示当前鼠标已经按下
			mMousePosition = e.Location;

			bool needsDisplay = false;

			// The row's state changes only if it is not already MouseDown, so a repeated press
			// does not force a repaint on its own.
			if (mMouseState != skMouseState.MouseDown)
			{
				mMouseState = skMouseState.MouseDown;

				if (AutoRefresh)
				{
					needsDisplay = true;
				}
			}

			try
			{
				// Each visible cell under the pointer gets the press. Any other visible cell that
				// is not Normal gets OnMouseLeave, which clears hover or down state left over from
				// earlier. Hidden cells are skipped.
				foreach (var item in mCells)
				{
					if (!item.Visible)
					{
						continue;
					}

					var rect = item.ClientRectangle;

					if (rect.Contains(e.Location))
					{
						item.OnMouseDown(e);

						needsDisplay = true;
					}
					else if (item.skMouseState != skMouseState.Normal)
					{
						item.OnMouseLeave(e);
						needsDisplay = true;
					}
				}
			}
			catch (Exception exp)
			{
				// A failing cell handler is logged and stops the loop. The collected needsDisplay
				// is still honoured below, so the changes made so far are painted.
				Common.LogException(exp, "Guius::pdTreeNode 396");
			}

			if (needsDisplay)
			{
				Invalidate();
			}
		}

		/// <summary>
		/// 鼠标弹起事件
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseUp1(MouseEventArgs e)
		{
			bool isClickEvent = false;
			// The press flag is cleared first, so MouseMovePress stops even if a later step
			// throws.
			mIsMouseDown = false;   //表示当前鼠标没有按下

			// A click needs an exact location match and CheckEnable to return true. Any pixel of
			// difference means no click.
			if (mMousePosition == e.Location)
			{
				bool isEnable = CheckEnable();

				if (isEnable)
				{
					isClickEvent = true;
				}
			}

			bool needsDisplay = false;

			// After a release the row returns to hover, because the pointer is still over it.
			if (mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;

				if (AutoRefresh)
				{
					needsDisplay = true;
				}
			}

			try
			{
				// Dispatch works as in OnMouseDown: cells under the pointer get OnMouseUp, and
				// cells elsewhere that are not Normal get OnMouseLeave.
				foreach (var item in mCells)
				{
					if (!item.Visible)
					{
						continue;
					}

					var rect = item.ClientRectangle;

					if (rect.Contains(e.Location))
					{
						item.OnMouseUp(e);
						needsDisplay = true;
					}
					else if (item.skMouseState != skMouseState.Normal)
					{
						item.OnMouseLeave(e);
						needsDisplay = true;
					}
				}
			}
			catch (Exception exp)
			{
				Common.LogException(exp, "Guius::pdTreeNode 461");
			}

			if (needsDisplay)
			{
				Invalidate();
			}

			// OnClick3 runs last, after the cells have handled the release and the repaint has
			// been requested, so click handlers see the updated cell state.
			if (isClickEvent)
			{
				OnClick3(e);
			}
		}

		/// <summary>
		/// 鼠标进入
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseEnter(EventArgs e)
		{
			// The hover repaint happens only on a real state change. The tooltip check below runs
			// on every enter.
			if (mMouseState != skMouseState.MouseHover)
			{
				mMouseState = skMouseState.MouseHover;

				if (AutoRefresh)
				{
					Invalidate();
				}
			}

			var str = GetTextAndToolTip();

			// mHasShowToolTip lets the tooltip appear only once per enter and leave cycle.
			// OnMouseLeave resets it. An empty or null text shows nothing.
			if (!mHasShowToolTip && !String.IsNullOrEmpty(str))
			{
				mHasShowToolTip = true;
				MyControl.ShowToolTip(str, DataGridView, mTextRect, new Point(0, 10));
			}
		}

		/// <summary>
		/// 鼠标离开
		/// </summary>
		/// <param name="e">事件的参数</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void OnMouseLeave(EventArgs e)
		{
			// Clearing the press flag and the location makes sure a release outside the row can
			// never match the stored point and count as a click.
			mIsMouseDown = false;   //表示当前鼠标没有按下
			mMousePosition = Point.Empty;

			if (mHasShowToolTip)
			{
				MyControl.HideToolTip(DataGridView);
			}
			mHasShowToolTip = false;

			bool needsDisplay = false;

			// The row is set to MouseLeave rather than Normal. Since MouseLeave is also not
			// Normal, a second leave passes this test again and asks for another repaint.
			if (mMouseState != skMouseState.Normal)
			{
				mMouseState = skMouseState.MouseLeave;

				if (AutoRefresh)
				{
					needsDisplay = true;
				}
			}

			try
			{
				foreach (var item in mCells)
				{
					// Only visible cells that are not Normal are told to leave. Cells already
					// Normal are left alone.
					if (item.Visible && item.skMouseState != skMouseState.Normal)
					{
						item.OnMouseLeave(e);
						needsDisplay = true;
					}
				}
			}
			catch (Exception exp)
			{
				Common.LogException(exp, "Guius::pdTreeNode 560");
			}

			if (needsDisplay)
			{
				Invalidate();
			}
		}

		/// <summary>
		/// 粘贴操作
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnPasteValue()
		{

		}

		/// <summary>
		/// 全部选中
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnSelectAll()
		{

		}

		/// <summary>
		/// 按键
		/// </summary>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnKeyDown(KeyEventArgs e)
		{
			try
			{
				// Only Ctrl+C, Ctrl+V and Ctrl+A are handled, each by a virtual hook. Every other
				// key, with or without Ctrl, does nothing here.
				if (e.Control)
				{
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
			}
			catch (Exception exp)
			{
				// Exceptions from the copy, paste or select-all hooks are logged and swallowed, so
				// a failing hook does not reach the grid's key handling.
				Common.LogException(exp.ToString(), "quameVik.Core 707");
			}
		}

		/// <summary>
		/// 只画背景
		/// </summary>
		/// <param name="g">界面对象</param>
		/// <param name="rectClient">客户区</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void DrawBackground1(Graphics g, Rectangle rectClient)
		{
			// The fill rectangle starts one pixel further left and up, but its right and bottom
			// edges stay the same. A client area of (10,10,100,20) becomes (9,9,101,21) and still
			// ends at 110 and 30.
			Rectangle fillRect = new Rectangle(rectClient.Left - 1, rectClient.Top - 1, rectClient.Width + 1, rectClient.Height + 1);
			skGuiHelper.FillRect(g, fillRect, mBackgroundColor);

			// The image goes on top of the plain colour fill.
			DrawBackgroundImage1(g, rectClient);
		}

		/// <summary>
		/// 只画背景图
		/// </summary>
		/// <param name="g">界面对象</param>
		/// <param name="rectClient">客户区</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void DrawBackgroundImage1(Graphics g, Rectangle rectClient)
		{
			// A positive border type draws no background image here, so only border types of
			// zero or less show the image or the shadow colour.
			if (skBorderType > 0)
			{
				return;
			}

			// A single-state image with an empty mSplit is drawn with its alignment and stretch
			// settings. Otherwise DrawImage picks a slice from mSplit using Enabled, the mouse
			// state and the image state.
			if (mBackgroundImage != null)
			{
				if (mSplit.IsEmpty && mBackgroundImageState == skImageState.OneState)
				{
					skGuiHelper.DrawBackgroudImage(g, rectClient, mBackgroundImage, mBackgroundImageAlign, mBackgroundImageStretch);
				}
				else
				{
					skGuiHelper.DrawImage(g, rectClient, mSplit, mBackgroundImage, Enabled, mMouseState, mBackgroundImageState);
				}
			}

			// The shadow colour fills the whole client area after the image has been drawn, so a
			// set shadow colour is painted over the image.
			if (mBackgroundColorShadow != Color.Empty)
			{
				skGuiHelper.FillRect(g, rectClient, mBackgroundColorShadow);
			}
		}

		/// <summary>
		/// 界面渲染(画界面和画图形)
		/// </summary>
		/// <param name="g">界面对象</param>
		/// <param name="rectClient">客户区</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnPaint1(Graphics g, Rectangle rectClient)
		{
			DrawBackground1(g, rectClient);
		}

		#endregion

		#region Interface - 放在最前边，以便查看

		/// <summary>
		/// 边框距离背景图或背景填充色的距离，如果当前参数设置过大，控件可能无法正常显示
		/// </summary>
		public Padding skBorderPadding { get { return mBorderPadding; } set { mBorderPadding = value; if (this.Padding == Padding.Empty) { Padding = value; } Invalidate(); } }

		/// <summary>
		/// 边框生成方式，不规则则表示直角，如：Left | Right
		/// </summary>
		public skBorderType skBorderType
		{
			get
			{
				return mBorderType;
			}
			set
			{
				// Nothing happens when the same value is assigned again, so Margin and the radius
				// are recomputed only on a real change.
				if (value != mBorderType)
				{
					mBorderType = value;

					// Any non-empty border type without a radius gets a default radius of 5. A
					// radius that was set earlier is kept.
					if ((mBorderType != skBorderType.Empty) && mBorderRadius.IsEmpty)
					{
						mBorderRadius = new skBorderRadius(5);
					}

					Invalidate();

                    //是否left边框
					int left = (mBorderType & skBorderType.Left) == skBorderType.Left ? 1 : 0;

                    //是否right边框
					int right = (mBorderType & skBorderType.Right) == skBorderType.Right ? 1 : 0;

                    //是否Top边框
					int top = (mBorderType & skBorderType.Top) == skBorderType.Top ? 1 : 0;

                    //是否Bottom边框
					int bottom = (mBorderType & skBorderType.Bottom) == skBorderType.Bottom ? 1 : 0;

					// Each side present in the flags gets a one-pixel margin. Left|Top gives
					// Padding(1, 1, 0, 0).
					Margin = new Padding(left, top, right, bottom);
				}
			}
		}

		/// <summary>
		/// 三角边位置
		/// </summary>
		public skTrianglePosition skTrianglePosition { get { return mTrianglePosition; } set { mTrianglePosition = value; Invalidate(); } }

		/// <summary>
		/// 三角边矩形的宽度
		/// </summary>
		public int skTriangleWidth { get { return mTriangleWidth; } set { mTriangleWidth = value; Invalidate(); } }

		/// <summary>
		/// 三角边矩形的高度，如果和宽度一致，则是等边三角形
		/// </summary>
		public int skTriangleHeight { get { return mTriangleHeight; } set { mTriangleHeight = value; Invalidate(); } }

		/// <summary>
		/// 三角边偏离左边或右边的宽度
		/// </summary>
		public int skTrianglePlacecCorner { get { return mTrianglePlacecCorner; } set { mTrianglePlacecCorner = value; Invalidate(); } }

		/// <summary>
		/// 边框笔的颜色
		/// </summary>
		public Color skBorderStrokeColor { get { return mBorderStrokeColor; } set { mBorderStrokeColor = value; Invalidate(); } }

		/// <summary>
		/// 边框笔的颜色
		/// </summary>
		public Color skBorderStrokeColorHover { get { return mBorderStrokeColorHover; } set { mBorderStrokeColorHover = value; Invalidate(); } }

		/// <summary>
		/// 边框笔的颜色
		/// </summary>
		public Color skBorderStrokeColorDown { get { return mBorderStrokeColorDown; } set { mBorderStrokeColorDown = value; Invalidate(); } }

		/// <summary>
		/// 边框笔的颜色
		/// </summary>
		public Color skBorderStrokeColorCheck { get { return mBorderStrokeColorCheck; } set { mBorderStrokeColorCheck = value; Invalidate(); } }

		/// <summary>
		/// 边框内填充颜色
		/// </summary>
		public Color skBorderFillColor { get { return mBorderFillColor; } set { mBorderFillColor = value; Invalidate(); } }

		/// <summary>
		/// 边框内填充颜色
		/// </summary>
		public Color skBorderFillColorHover { get { return mBorderFillColorHover; } set { mBorderFillColorHover = value; Invalidate(); } }

		/// <summary>
		/// 边框内填充颜色
		/// </summary>
		public Color skBorderFillColorDown { get { return mBorderFillColorDown; } set { mBorderFillColorDown = value; Invalidate(); } }

		/// <summary>
		/// 边框内填充颜色
		/// </summary>
		public Color skBorderFillColorCheck { get { return mBorderFillColorCheck; } set { mBorderFillColorCheck = value; Invalidate(); } }

		/// <summary>
		/// 边框角的填充颜色
		/// </summary>
		public Color skBorderCornerColor { get { return mBorderCornerColor; } set { mBorderCornerColor = value; Invalidate(); } }

		/// <summary>
		/// 边框4角的角弧
		/// </summary>
		public skBorderRadius skBorderRadius
		{
			get
			{
				return mBorderRadius;
			}
			set
			{
				mBorderRadius = value;

				Invalidate();
			}
		}

		/// <summary>
		/// 边框线宽
		/// </summary>
		public int skBorderWidth
		{
			get
			{
				return mBorderWidth;
			}
			set
			{
				mBorderWidth = value;
				Invalidate();
			}
		}

		/// <summary>
		/// 边框虚线距离
		/// </summary>
		public float[] skBorderDashLine { get { return mBorderDashLine; } set { mBorderDashLine = value; Invalidate(); } }

		/// <summary>
		/// 边框虚线类型
		/// </summary>
		public DashStyle skBorderDashStyle
		{
			get
			{
				return mBorderDashStyle;
			}
			set
			{
				mBorderDashStyle = value;
				Invalidate();
			}
		}

		#endregion

		/// <summary>
		/// 界面渲染(覆盖)
		/// </summary>
		/// <param name="g">界面对象</param>
		/// <param name="rectClient">客户区矩形</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void OnPaint2(Graphics g, Rectangle rectClient)
		{
			DrawBackground(g, rectClient);

			// Border types of zero or less stop after the background. Only positive types draw the
			// rounded border.
			if (skBorderType <= 0)
			{
				return;
			}

			var strBeType = mBorderType.ToString();

			// Corner filling is found by a case-insensitive prefix test on the enum's string name,
			// not by a bit test.
			bool isCornerFill = strBeType.StartsWith(skBorderType.Corner.ToString(), StringComparison.OrdinalIgnoreCase);

			Color fillColor = Color.Empty;
			Color strokeColor = Color.Empty;

			// Hover is checked before down, and down before checked. Each state's colour is used
			// only when it is set, so an unset one falls through to the base colours below.
			if (mMouseState == skMouseState.MouseHover)
			{
				if (mBorderFillColorHover != Color.Empty)
				{
					fillColor = mBorderFillColorHover;
				}

				if (mBorderStrokeColorHover != Color.Empty)
				{
					strokeColor = mBorderStrokeColorHover;
				}
			}
			else if (mMouseState == skMouseState.MouseDown)
			{
				if (mBorderFillColorDown != Color.Empty)
				{
					fillColor = mBorderFillColorDown;
				}

				if (mBorderStrokeColorDown != Color.Empty)
				{
					strokeColor = mBorderStrokeColorDown;
				}
			}
			else if (mChecked)
			{
				if (mBorderFillColorCheck != Color.Empty)
				{
					fillColor = mBorderFillColorCheck;
				}

				if (mBorderStrokeColorCheck != Color.Empty)
				{
					strokeColor = mBorderStrokeColorCheck;
				}
			}

			if (fillColor == Color.Empty)
			{
				fillColor = mBorderFillColor;
			}

			if (strokeColor == Color.Empty)
			{
				strokeColor = mBorderStrokeColor;
			}

			// In corner-fill mode a set corner colour replaces the fill colour. The stroke colour
			// always comes from the state chain.
			var fillRoundRectColor = isCornerFill && mBorderCornerColor != Color.Empty ? mBorderCornerColor : fillColor;
			var strokeRoundRectColor = strokeColor;

			// The border is drawn inside the client area minus the padding. A (0,0,200,30) area
			// with padding 2 on every side gives (2,2,196,26), and a large padding can make the
			// width or height negative.
			Rectangle drawRect = new Rectangle(rectClient.Left + mBorderPadding.Left, rectClient.Top + mBorderPadding.Top, rectClient.Width - mBorderPadding.Horizontal, rectClient.Height - mBorderPadding.Vertical);
			skGuiHelper.FillRoundRect(g, drawRect, skBorderType, mBorderRadius, skBorderWidth, strokeRoundRectColor, fillRoundRectColor, mBorderDashLine, mBorderDashStyle, mTrianglePosition, mTriangleWidth, mTriangleHeight, mTrianglePlacecCorner);

			DrawBackgroundImage2(g, drawRect);
		}

		/// <summary>
		/// 只画背景图
		/// </summary>
		/// <param name="g">界面对象</param>
		/// <param name="rectClient">客户区</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void DrawBackgroundImage2(Graphics g, Rectangle rectClient)
		{
			if (skBorderType > 0)
			{
				return;
			}

			DrawBackgroundImage1(g, rectClient);
		}

		#region 自定义事件

		/// <summary>
		/// 选中状态改变
		/// </summary>
		public event EventHandler CheckedChanged;

		/// <summary>
		/// More 点击
		/// </summary>
		public event EventHandler MoreClick;

		/// <summary>
		/// Close 点击
		/// </summary>
		public event EventHandler CloseClick;

		#endregion

		#region 子类重载参数

		/// <summary>
		/// 是否自动刷新
		/// </summary>
		protected virtual bool AutoRefresh
		{
			get
			{
				// Always true here. Subclasses can override it to stop the focus and mouse-state
				// repaints that check it.
				return true;
			}
		}

		/// <summary>
		/// 验证过程中显示需要递减的计数器(当计数器为0的时候，才刷新当前值内容)
		/// </summary>
		public int skTimerCountdownNumber
		{
			get
			{
				return mTimerCountdownNumber;
			}
			set
			{
				// Only stores the value. No repaint or other side effect follows.
				mTimerCountdownNumber = value;
			}
		}

		/// <summary>
		/// 当文本为临时文本时，需要输入真实内容才可以验证
		/// </summary>
		public string skTextTemp
		{
			get
			{
				return mTextTemp;
			}
			set
			{
				// Stored without a repaint, unlike the appearance setters.
				mTextTemp = value;
			}
		}

		/// <summary>
		/// 按钮的类型
		/// </summary>
		public skButtonType skButtonType
		{
			get
			{
				return mButtonType;
			}
			set
			{
				mButtonType = value;
			}
		}

		/// <summary>
		/// 是否使用默认的图集
		/// </summary>
		public bool skUseDefaultIcon
		{
			get
			{
				return mUseDefaultIcon;
			}
			set
			{
				mUseDefaultIcon = value;

				// Turning this on replaces the normal, checked and hover icons with the radio
				// images and sets a single image state. Turning it off leaves the current icons as
				// they are.
				if (value)
				{
					mIconCheck = mRadioCheck;
					mIcon = mRadioUncheck;
					mIconHover = mRadioUncheckHover;
					mIconState = skImageState.OneState;
				}
			}
		}

		/// <summary>
		/// 文字和图标一样长
		/// </summary>
		public bool skTheSameWidthOfTextAndIcon
		{
			get
			{
				return mTheSameWidthOfTextAndIcon;
			}
			set
			{
				mTheSameWidthOfTextAndIcon = value;
			}
		}

		/// <summary>
		/// 组名
		/// </summary>
		public string skGroupName
		{
			get
			{
				return mGroupName;
			}
			set
			{
				mGroupName = value;
			}
		}

		/// <summary>
		/// 是否选中
		/// </summary>
		public virtual bool skChecked
		{
			get
			{
				return mChecked;
			}
			set
			{
				// An assignment is ignored without any signal when the value does not change or
				// CheckEnable returns false. Otherwise CheckStatus(true) runs after the new value
				// is stored and the repaint is requested.
				if (value != mChecked && CheckEnable())
				{
					mChecked = value;
					NeedsDisplay = true;

					CheckStatus(true);
				}
			}
		}

		#endregion
	}
}
