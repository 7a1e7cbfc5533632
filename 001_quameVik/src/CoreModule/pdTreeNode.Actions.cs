/*
 * Implements what a tree node row does: it expands and collapses its subtree, removes itself,
 * renames in place, handles clicks and paints itself, and it passes a set of properties through to
 * backing fields. Expanding and collapsing raise a Begin event that can cancel the step. The node
 * then sets Visible on its descendants recursively, asks the TreeView to relayout and raises the
 * End event. Collapsing saves each node's expanded flag in lastIsExpand, and an immediate expand
 * reads it back to reopen only the subtrees that were open. Renaming uses one lazily created
 * skTextBox hosted in the grid. The edit is committed through CheckName from both the Validating
 * and LostFocus handlers, which coordinate through mTemporaryFocusLost and mLastEditText.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Text;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 树节点
    /// </summary>
    public partial class pdTreeNode : skTableRow
    {
        #region Public Method
        /// <summary>
        /// 折叠树节点
        /// </summary>
        public void Collapse()
        {
            // Both this and CollapseAll go through ExpandCollapse, so listeners of BeginCollapse
            // can cancel either one before any child is hidden.
            ExpandCollapse(true);
        }

        /// <summary>
        /// 折叠所有子树节点
        /// </summary>
        public void CollapseAll()
        {
            ExpandCollapse(false);
        }

        /// <summary>
        /// 展开或者折叠子树节点
        /// </summary>
        public void Toggle()
        {
            if (IsExpanded)
            {
                // An expanded node whose mCanCollapse is false stays open, but a collapsed node
                // always expands.
                if (mCanCollapse)
                    Collapse();
            }
            else
                Expand();
        }

        /// <summary>
        /// 移除树节点
        /// </summary>
        public void Remove(bool isClear = false)
        {
            bool isChecked = false;
            // isChecked starts false and RemoveNode sets it when this node or any descendant is
            // skChecked, so the grid selection is cleared only when a selected row leaves the
            // tree.
            this.RemoveNode(ref isChecked, isClear);
            if (isChecked)
                TreeView.SelectedNode = null;
        }

        /// <summary>
        /// Removes descendants first, depth first, and then detaches this node from its parent
        /// without notification. The b flag skips removing the grid row, but it applies only to the
        /// node called directly, because children are always called with the default false. Any
        /// exception is logged and not rethrown.
        /// </summary>
        internal void RemoveNode(ref bool isChecked, bool b = false)
        {
            try
            {
                if (this.skChecked)
                    isChecked = true;
                foreach (pdTreeNode node in ChildNodes)
                    node.RemoveNode(ref isChecked);
                Parent.ChildNodes.RemoveSilent(this);
                if (!b)
                {
                    if (this.TreeView.Rows.Contains(this))
                        this.TreeView.Rows.Remove(this);
                }
            }
            catch (Exception e)
            {
                quameVik.CoreFoundation.Common.LogException(e, "修改树节点异常");
            }
        }

        /// <summary>
        /// 允许进行编辑
        /// </summary>
        public new void StartEdit()
        {
            // Renaming only happens when mCanReName is set; otherwise the call does nothing.
            if (mCanReName)
                OnRename();
        }

        /// <summary>
        /// Returns the area the rename text box may use: left padding to the row width less the right padding, less
        /// the badge and icon widths.
        /// </summary>
        private Rectangle GetTextRectangle()
        {
            Padding padding = GetPadding();
            int Left = 0;
            Left += padding.Left;
            int Right = Width;
            Right -= padding.Right;
            // A Graphics object is created only for measuring and is disposed before returning.
            Graphics g = DataGridView.CreateGraphics();
            string s = skBadgeNumberString.Trim();
            if (s.Length > 0)
            {
                int margin = 3;
                Font font = skTextFont;
                SizeF stringSize = g.MeasureString(s, font);
                // The badge text is widened by a 3-pixel margin on each side. For example, a badge
                // measuring 14 pixels takes 20, plus the 3-pixel gap, so Right drops by 23.
                stringSize = new SizeF(stringSize.Width + margin * 2,
                    stringSize.Height);
                Right -= (int)stringSize.Width;
                Right -= 3;
            }
            if (skIcon != null)
            {
                // The icon image holds several states side by side, so one state's width is the
                // image width divided by the integer value of skIconState. For example, a 64-pixel
                // image with a state value of 4 takes 16 pixels, plus a 3-pixel gap.
                Right -= skIcon.Width / (int)skIconState;
                Right -= 3;
            }

            g.Dispose();

            // Right starts at the row width less the right padding and is only reduced, so the
            // width is Right minus Left and can be zero or negative when the row is narrow or the
            // badge and icon are wide.
            return new Rectangle(Left, 0, Right - Left, Height);
        }

        private void LayoutTextBox()
        {
            // Only the width of the text box follows the row; its location is set again only when
            // a rename starts.
            GetPadding();
            if (cmTextBox != null)
            {
                cmTextBox.Size = new Size(GetTextRectangle().Width, cmTextBox.Height);
            }
        }

        /// <summary>
        /// 进行树节点编辑
        /// </summary>
        protected void OnRename()
        {
            // The text box is created once per node and reused for every later rename, so the
            // settings below apply only on the first call.
            if (cmTextBox == null)
            {
                cmTextBox = new skTextBox();
                cmTextBox.ForeColor = Color.Black;
                cmTextBox.BackColor = Color.White;
                cmTextBox.Font = new Font(mTextFont.FontFamily, mTextFont.Size, FontStyle.Regular);

                cmTextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
                cmTextBox.TextAlign = HorizontalAlignment.Left;
                // Removing the handlers before adding them keeps exactly one subscription each,
                // even if this block runs again.
                cmTextBox.Validating -= new EventHandler<CancelEventArgs>(cmTextBox_Validating);
                cmTextBox.LostFocus -= new EventHandler(cmTextBox_LostFocus);
                cmTextBox.Validating += new EventHandler<CancelEventArgs>(cmTextBox_Validating);
                cmTextBox.LostFocus += new EventHandler(cmTextBox_LostFocus);
                DataGridView.Controls.Add(cmTextBox);

                try
                {
                    // A failure to set the IME mode is ignored so that renaming still works.
                    cmTextBox.ImeMode = ImeMode.OnHalf;
                }
                catch (Exception)
                {
                }
            }

            Rectangle textRect = GetTextRectangle();
            Rectangle rowRect = ClientRectangle;
            cmTextBox.Size = new Size(textRect.Width, Height/2);
            // textRect.Height equals the row Height, so the box is centred vertically. For
            // example, a 40-pixel row with a 20-pixel box places it 10 pixels below the row top.
            cmTextBox.Location = new Point(rowRect.Left + textRect.Left, rowRect.Top + ((textRect.Height - cmTextBox.Height) / 2));
            cmTextBox.Text = mText;
            cmTextBox.Visible = true;
            cmTextBox.BringToFront();
            cmTextBox.Focus();
            // Invalidate repaints the row so the drawn label and the overlaid box do not both show
            // stale content.
            Invalidate();
        }

        /// <summary>
        /// 行大小改变时 
        /// </summary>
        protected virtual void OnPaddingChanged(EventArgs e)
        {
            LayoutTextBox();
        }
        protected virtual void OnClick(EventArgs e)
        {
            try
            {
                int now = System.Environment.TickCount;
                // A click counts as a double click when it comes within the system double-click
                // time of the last recorded single click. For example, with a 500 ms limit, a
                // previous click at 10000 and now 10300 gives 300 and so a double click.
                bool mouseDoubleClick = ((now - mLatestMouseClick) <= SystemInformation.DoubleClickTime);
                if (mouseDoubleClick)
                {
                    // On a double click, renaming takes priority over the more button, and the
                    // double-click event is raised in either case.
                    if (mCanReName)
                        OnRename();
                    else if (mShowIconMore)
                        OnMoreButtonClicked(this, e);
                    EventHandler handler = mDoubleClickEvent;
                    if (handler != null)
                        handler(this, e);
                }
                else
                {
                    // A single click on an already selected, renamable node starts renaming at
                    // once and does not record the click time, so the next click is not paired
                    // with it.
                    if (skChecked && mCanReName)
                    {
                        OnRename();
                    }
                    else
                    {
                        mLatestMouseClick = now;
                        OnClick3(e);
                    }
                }
            }
            catch (Exception)
            { }
        }
        public virtual void OnDoubleClick(EventArgs e)
        {
            EventHandler handler = mDoubleClickEvent;
            if (handler != null)
                handler(this, EventArgs.Empty);
        }
        protected virtual void OnResize(EventArgs e)
        {
            LayoutTextBox();
        }
        /// <summary>
        /// Returns true when the edit was rejected or nothing changed, and Validating uses that as
        /// its Cancel value. A trimmed, non-empty text that differs from mText is offered to
        /// Renaming once. If the same text is submitted again, the Renaming step and the update of
        /// mText are skipped, but the box still hides and Renamed fires. RenameFinish is raised on
        /// every path that does not throw.
        /// </summary>
        private bool CheckName(bool isErrorHiddenScreenKeyboardWindow = false)
        {
            bool flat = false;
            try
            {
                skTextBox textBox = cmTextBox;

                string txtStr = textBox.Text.Trim();
                // The trimmed text is used only for the comparisons; on acceptance the untrimmed
                // box text becomes mText.
                if ((txtStr.Length > 0) &&
                    (txtStr != this.mText))
                {
                    if (this.mLastEditText != txtStr)
                    {
                        this.mLastEditText = txtStr;
                        // object beforeValue, object afterValue
                        pdTreeViewArgs e = new pdTreeViewArgs(textBox.Text, this.mText, this);
                        if (this.Renaming != null)
                            this.Renaming(this, e);
                        if (e.Cancel)
                        {
                            // When a listener cancels, the box reverts to the old name and keeps
                            // focus, unless the call came from LostFocus, where refocusing would
                            // fight the focus change.
                            textBox.Text = this.mText;
                            flat = true;
                            if (!isErrorHiddenScreenKeyboardWindow)
                                textBox.Focus();
                            return flat;
                        }
                        this.mText = textBox.Text;
                    }
                    textBox.Visible = false;
                    Invalidate();
                    if (this.Renamed != null)
                        this.Renamed(this, EventArgs.Empty);
                }
                else
                {
                    // Empty or unchanged text ends the edit without raising Renaming or Renamed.
                    flat = true;
                    textBox.Visible = false;
                    Invalidate();
                }
                if (this.RenameFinish != null)
                    this.RenameFinish(this, new pdTreeViewArgs(this, flat));
            }
            catch (Exception e)
            {
                Console.WriteLine(e.ToString());
            }
            return flat;
        }

        private void cmTextBox_Validating(object sender, CancelEventArgs e)
        {
            try
            { 
                string txtStr = this.mLastEditText;
                // mLastEditText is non-empty only after CheckName has recorded an attempted name,
                // so validation before that point does nothing.
                if (((txtStr == null) ||
                    (txtStr.Length == 0)))
                {
                    return;
                }
                // Clearing mTemporaryFocusLost while CheckName runs stops the LostFocus handler
                // from committing a second time if focus moves during the check.
                this.mTemporaryFocusLost = false;
                e.Cancel = this.CheckName(false);
                this.mTemporaryFocusLost = true;
            }
            catch (Exception e1)
            {
                Console.WriteLine(e1.ToString());
            }
        }

        private void cmTextBox_LostFocus(object sender, EventArgs e)
        {
            try
            { 
                // Outside a Validating pass this commits the edit. Clearing mLastEditText lets the
                // next rename offer the same text to Renaming again.
                if (this.mTemporaryFocusLost)
                {
                    // 文本框失去焦点,则设置为完成编辑状态
                    this.CheckName(true);
                    this.mLastEditText = string.Empty;
                }
            }
            catch (Exception e1)
            {
                Console.WriteLine(e1.ToString());
            }
        }

        private void FireItemMoreChange(pdTreeNode lastSelectedNode, pdTreeButton button)
        {
            // The args are sent with the More button regardless of the button argument.
            pdTreeViewArgs ce = new pdTreeViewArgs(lastSelectedNode);
            ce.Button = pdTreeButton.More;
            if (ItemControlClicked != null)
            {
                ItemControlClicked(lastSelectedNode, ce);
            }
        }

        private void OnMoreButtonClicked(object sender, EventArgs e)
        {
            // Labels and read-only nodes ignore the more button, so their expand state cannot be
            // changed from it.
            if (IsLabel || skReadOnly)
                return;
            Toggle();
            Invalidate();
            FireItemMoreChange(this, pdTreeButton.More);
        }

        private void mBtIcon_Paint(object sender, EventArgs e)
        {
            // Nodes that show no icon, labels and read-only nodes are not toggled.
            if (!mShowIcon || IsLabel || skReadOnly)
                return;
            Toggle();
        }

        /// <summary>
        /// 为线条指定缩进
        /// </summary>
        private void GetPNString(StringBuilder sb, String str)
        {
            // The path is built from the root down, and the root's own text is never appended. For
            // example, with root R, child A and grandchild B, calling this on B yields "A" then
            // str then "B", because a separator is added only when the parent is not the root.
            if (Parent != null)
            {
                Parent.GetPNString(sb, str);
                if (Parent.Parent != null)
                    sb.Append(str);
                sb.Append(mText);
            }
        }

        private void FireItemExpanding(bool isImmediate)
        {
            pdTreeViewArgs e = new pdTreeViewArgs(this);

            if (this.BeginExpand != null)
                this.BeginExpand(this, e);

            // A cancelled BeginExpand leaves the children hidden, and EndExpand is not raised.
            if (e.Cancel)
                return;

            this.ExpandOnly(isImmediate);

            pdTreeViewArgs ce = new pdTreeViewArgs(this);

            if (this.EndExpand != null)
                this.EndExpand(this, ce);
        }

        /// <summary>
        /// With isImmediate true, a child subtree is reopened only if it was expanded when last
        /// collapsed; otherwise it is marked collapsed while the child row itself still becomes
        /// visible. Leaf children are marked expanded. With isImmediate false every descendant is
        /// expanded.
        /// </summary>
        private void ExpandOnly(bool isImmediate)
        {
            foreach (pdTreeNode node in ChildNodes)
            {
                if (node.ChildNodes.Count > 0)
                {
                    if (!isImmediate || node.lastIsExpand)
                        node.ExpandOnly(isImmediate);
                    else
                        node.mIconMoreIsExpand = false;
                }
                else
                    node.mIconMoreIsExpand = true;
                node.Visible = true;
                // Application.DoEvents runs pending messages after each child becomes visible, so
                // event handlers can run in the middle of this loop.
                Application.DoEvents();
            }
            if (this.TreeView != null)
                this.TreeView.AutoLayout(true);
            mIconMoreIsExpand = true;
        }

        private void ExpandCollapse(bool isImmediate)
        {
            pdTreeViewArgs e = new pdTreeViewArgs(this);
            if (this.BeginCollapse != null)
                this.BeginCollapse(this, e);
            if (e.Cancel)
                return;
            // The End event is raised with a new args object, so a Cancel set during BeginCollapse
            // does not carry over to EndCollapse.
            this.CollapseOnly(isImmediate);
            pdTreeViewArgs ce = new pdTreeViewArgs(this);

            if (this.EndCollapse != null)
                this.EndCollapse(this, ce);
        }

        private void CollapseOnly(bool isImmediate)
        {
            // The current expanded flag is saved before it is cleared below, so ExpandOnly can
            // restore it. Each nested call saves its own child's flag in the same way, so open
            // state is remembered at every level.
            lastIsExpand = mIconMoreIsExpand;
            foreach (pdTreeNode node in ChildNodes)
            {
                if (node.ChildNodes.Count > 0)
                {
                    node.CollapseOnly(isImmediate);
                }

                // Every descendant is hidden, including leaves, while the flags of nested nodes
                // are kept in their lastIsExpand.
                node.Visible = false;
            }

            if (this.TreeView != null)
                this.TreeView.AutoLayout(true);
            mIconMoreIsExpand = false;
        }
        #endregion

        internal pdTreeNode mParentSelectedBySubViewController
        {
            get;
            set;
        }

        internal DragEventHandler DragEnterHandler
        {
            get;
            set;
        }

        internal DragEventHandler DragDropHandler
        { 
            get;
            set; 
        }

        internal EventHandler DragLeaveHandler
        { 
            get;
            set; 
        }

        #region --- 布局修改相关 --- 

        /// <summary>
        /// Paints the background first and then lays out the buttons before drawing cells, so each
        /// cell paints at its current position.
        /// </summary>
        protected override void Paint(
            System.Drawing.Graphics g,
            System.Drawing.Rectangle clipBounds,
            System.Drawing.Rectangle rowBounds,
            int rowIndex,
            System.Windows.Forms.DataGridViewElementStates rowState,
            bool isFirstDisplayedRow,
            bool isLastVisibleRow)
        {
            // 设置图像高品质
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.HighQuality;

            DrawBackground(
                 g, rowBounds);
            AutoLayoutButtonInternal();

            try
            {
                // An exception from one cell is logged and ends this pass, so the cells after it
                // are not painted until the next repaint.
                foreach (skCell cell in mCells)
                {
                    if (cell.Visible)
                        cell.OnPaint(g);
                }
            }
            catch (Exception e)
            {
                quameVik.CoreFoundation.Common.LogException(e, "绘制树节点异常");
            }
        }
        #endregion

        #region 事件定义
        /// <summary>
        /// 树节点单击事件
        /// </summary>
        public event EventHandler Click;           

        /// <summary>
        /// 开始拖动事件
        /// </summary>
        public event EventHandler ItemDrag;       

        /// <summary>
        /// 树节点宽度
        /// </summary>
        public int Width
        {
            get
            {
                if (DataGridView == null)
                    return 0;

                // The width of the row's display rectangle, using the full row even when it is
                // partly scrolled out of view. It is 0 when the row is not in a grid, and the
                // setter has no effect.
                Rectangle r = DataGridView.GetRowDisplayRectangle(Index, false);
                return r.Width;
            }
            set
            {
            }
        }
        /// <summary>
        /// 表格行客户端矩形
        /// </summary> 
        public new Rectangle ClientRectangle
        {
            get
            {
                // Callers get Rectangle.Empty when the row is detached, which places the rename
                // box at the origin.
                if (this.DataGridView == null)
                    return Rectangle.Empty;
                else
                    return DataGridView.GetRowDisplayRectangle(Index, false);
            }
        }
        #endregion

        #region 公有属性
        public virtual skLineBreakMode skLineBreakMode
        {
            get { return mLineBreakMode; }
            set { mLineBreakMode = value; }
        }

        /// <summary>
        /// 获得宿主是否接收消息
        /// </summary>
        [Browsable(false)]
        public virtual bool skSuperviewReceiveMessage
        {
            get { return mSuperviewReceiveMessage; }
            set { mSuperviewReceiveMessage = value; }
        }

        /// <summary>
        /// 标记 Tag
        /// </summary>
        [Browsable(false)]
        public object skTag
        {
            get { return mTag; }
            set { mTag = value; }
        }

        /// <summary>
        /// 节点描述
        /// </summary>
        [Browsable(false)]
        public string skDescription
        {
            get { return lieDescription; }
            set { lieDescription = value; }
        }

        /// <summary>
        /// 标记 TagEx
        /// </summary>
        [Browsable(false)]
        public object skTagEx
        {
            get { return mTagEx; }
            set { mTagEx = value; }
        }

        [Browsable(false)]
        public System.Type[] skViewTypes
        {
            get { return mVTypes; }
            set { mVTypes = value; }
        }

        [Browsable(false)]
        public object skViewParas
        {
            get { return mVPara; }
            set { mVPara = value; }
        }
        /// <summary>
        /// 是否需要重做
        /// </summary>
        [Browsable(false)]
        public bool NeedsDisplay
        {
            // Write-only, so any assigned value, even false, requests a redraw.
            set
            {
                SetNeedsDisplay();
            }
        }

        /// <summary>
        /// 表格节点是否可见操作
        /// </summary>
        [Browsable(false)]
        public virtual bool skCanAction
        {
            get { return mCanAction; }
            set
            {
                // Resizing happens only when the flag is turned on; turning it off keeps the
                // current size.
                mCanAction = value;
                if (value)
                {
                    AdjustSize();
                    AdjustSizeByBackgroudImage();
                }
            }
        }
        /// <summary>
        /// 文本框是否进入编辑状态
        /// </summary>
        [Browsable(false)]
        public virtual bool skShowCaret
        {
            get { return mShowCaret; }
            set { mShowCaret = value; }
        }
        /// <summary>
        /// 文本框大小
        /// </summary>
        [Browsable(false)]
        public virtual Size skCaretSize
        {
            get { return mCaretSize; }
            set { mCaretSize = value; }
        }
        /// <summary>
        /// 文本框的位置
        /// </summary>
        [Browsable(false)]
        public virtual Point skCaretLocation
        {
            get { return mCaretLocation; }
            set { mCaretLocation = value; }
        }
        /// <summary>
        /// 后景色
        /// </summary>
        public virtual Color skBackgroundColor
        {
            get { return mBackgroundColor; }
            set
            {
                // A redraw is requested only when the colour actually changes.
                if (mBackgroundColor != value)
                {
                    mBackgroundColor = value;
                    NeedsDisplay = true;
                }
            }
        }

        /// <summary>
        /// 是否能根据背景图像的大小重新计算表格行的大小
        /// </summary>
        public virtual bool skAutoSizeByBackgroudImage
        {
            get { return mAutoSizeByBackgroudImage; }
            set
            {
                mAutoSizeByBackgroudImage = value;
                AdjustSizeByBackgroudImage();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 表格节点是否自动改变大小
        /// </summary>
        public virtual bool skAutoSize
        {
            get { return mAutoSize; }
            set
            {
                mAutoSize = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 分割符
        /// </summary>
        public virtual string skSplitString
        {
            get { return mSplit.GetString; }
            set
            {
                // Each assignment replaces the skSplit object built from the string, so changes
                // made earlier through skSplit are not kept.
                mSplit = new skSplit(value);
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 分割符区域
        /// </summary>
        [Browsable(false)]
        public virtual skSplit skSplit
        {
            get { return mSplit; }
            set { mSplit = value; NeedsDisplay = true; }
        }
        /// <summary>
        /// 默认背景图像
        /// </summary>
        public virtual Image skBackgroundImage
        {
            get { return mBackgroundImage; }
            set
            {
                mBackgroundImage = value;
                // The row is resized before the redraw is requested, so the repaint uses the new
                // size when auto sizing by image is on.
                AdjustSizeByBackgroudImage();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 设置不同状态下的 BackgroudImage
        /// </summary>
        public virtual skImageState skBackgroundImageState
        {
            get { return mBackgroundImageState; }
            set
            {
                mBackgroundImageState = value;
                // A change of state can change the image size used, so the row size is
                // recalculated before the redraw.
                AdjustSizeByBackgroudImage();
                NeedsDisplay = true;
            }
        }

        #endregion --- 布局修改相关 --- 
    }
}
