/*
 * A DataGridView-derived table (skTableView) shown as a tree: every row is a pdTreeNode in a
 * single button column, and a hidden root node holds the top-level child collection returned by
 * Nodes. When rows reach the grid, the view subscribes to each node's checked, button and
 * expand/collapse events and re-raises them through its own events, so callers listen on the view
 * instead of on each node. Selection follows the nodes' checked state: OnNodeCheckedChanged caches
 * the node, raises SelectedIndexChanged and restores the previous node if the handler cancels.
 * Mouse input is passed to the row under the pointer using the inherited hover row index, and drag
 * handlers keep a drop target that a 200 ms timer clears.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    public class pdTreeView : skTableView
    {
        /// <summary>
        /// Node last reported through a checked change; paired with mSelectedChecked so a repeat
        /// event for the same node and state does not raise SelectedIndexChanged again.
        /// </summary>
        pdTreeNode mSelectedNode;
        bool mSelectedChecked;
        /// <summary>
        /// Defaults of 32, 28 and 19 are set in the constructor; LabelHeight and ItemHeight never
        /// store less than 3.
        /// </summary>
        int mLabelHeight;
        int mItemHeight;
        int mIndent;

        pdTreeNode mRootNode;

        string mPathSeparator;

        /// <summary>
        /// Region invalidated whenever the drop line is shown or hidden; it starts as
        /// Rectangle.Empty.
        /// </summary>
        Rectangle mDropRect;

        /// <summary>
        /// Node currently treated as the drop target; OnDragBegin toggles it and the drop timer
        /// clears it.
        /// </summary>
        pdTreeNode mDropTargetNode;
        System.Windows.Forms.Timer mDropTimer;

        /// <summary>
        /// Static, so the colors are shared by every instance; ColorLeave is the default background
        /// set in the constructor.
        /// </summary>
        public static Color ColorLeave = Color.FromArgb(250, 250, 250);
        public static Color ColorCheck = Color.FromArgb(235, 236, 237);
        public static Color ColorHover = Color.FromArgb(240, 241, 242);

        public event EventHandler<pdTreeViewArgs> SelectedIndexChanged;


        bool mShowDropLine;
        Image mBackgroundImageDrop;

        /// <summary>
        /// Private backing events; the public events below only forward add and remove to them, and
        /// the OnNode* relays invoke them.
        /// </summary>
        event EventHandler<pdTreeViewArgs> mButtonClick;
        event EventHandler<pdTreeViewArgs> mBeforeExpand;
        event EventHandler<pdTreeViewArgs> mAfterExpand;
        event EventHandler<pdTreeViewArgs> mBeforeCollapse;
        event EventHandler<pdTreeViewArgs> mAfterCollapse;
        public event EventHandler<pdTreeViewArgs> ButtonClick
        {
            add
            {
                mButtonClick += value;
            }
            remove
            {
                mButtonClick -= value;
            }
        }
        public event EventHandler<pdTreeViewArgs> BeforeExpand
        {
            add
            {
                mBeforeExpand += value;
            }
            remove
            {
                mBeforeExpand -= value;
            }
        }
        public event EventHandler<pdTreeViewArgs> AfterExpand
        {
            add
            {
                mAfterExpand += value;
            }
            remove
            {
                mAfterExpand -= value;
            }
        }
        public event EventHandler<pdTreeViewArgs> BeforeCollapse
        {
            add
            {
                mBeforeCollapse += value;
            }
            remove
            {
                mBeforeCollapse -= value;
            }
        }
        public event EventHandler<pdTreeViewArgs> AfterCollapse
        {
            add
            {
                mAfterCollapse += value;
            }
            remove
            {
                mAfterCollapse -= value;
            }
        }
        /// <summary>
        /// Copies one color into the grid, column, group and row background fields, including the
        /// selected-row and single-row fields. BackgroundColor is left unchanged when the value is
        /// Transparent.
        /// </summary>
        public override Color skBackgroundColor
        {
            get => base.skBackgroundColor;
            set
            {
                base.skBackgroundColor = value;
                if (value != Color.Transparent)
                {
                    this.BackgroundColor = value;

                }
                this.mGridColor = value;
                this.mColumnBackgroundColor = value;
                this.mGroupBackgroundColor = value;
                this.mRowBackgroundColor = value;
                this.mRowBackgroundColorSelected = value;
                this.mRowBackgroundColorSingle = value;
            }
        }
        /// <summary>
        /// The header is hidden before CheckColumn builds the single column, and the root node is
        /// given this view as its owner. RowTemplate is a pdTreeNode so rows the grid creates
        /// itself are nodes, which the casts in OnRowsAdded and the mouse handlers depend on.
        /// </summary>
        public pdTreeView()
        {
            this.mLabelHeight = 32;
            this.mItemHeight = 28;
            this.mIndent = 19;
            this.mPathSeparator = "\\";
            this.mDropRect = Rectangle.Empty;
            this.mDropTimer = new System.Windows.Forms.Timer();
            this.mBackgroundImageDrop = MyResource.GetImage("Resources.CoreModule.bg-fav.png", RotateFlipType.RotateNoneFlipNone, false);

            this.TabStop = true;
            this.Anchor = AnchorStyles.None;
            this.Margin = Padding.Empty;
            this.Padding = Padding.Empty;

            this.BackgroundColor = ColorLeave;
            this.GridColor = ColorLeave;

            this.ScrollBars = ScrollBars.Vertical;

            this.skBackgroundColor = ColorLeave;

            this.skShowColumnHeader = false;
            this.CheckColumn();

            this.mRootNode = new pdTreeNode(this);
            this.mRootNode.skText = "Nodes";
            this.mRootNode.IsRoot = true;

            this.mDropTimer.Tick += this.OnDropTimerTick;

            this.RowsAdded += OnRowsAdded;
            this.RowsRemoved += OnRowsRemoved;

            this.RowTemplate = new pdTreeNode();
        }
        /// <summary>
        /// Returns early when exactly one column exists. Otherwise it clears any columns and adds
        /// one button column whose width is the control width minus the vertical scroll bar width
        /// at the moment of the call; an existing single column is never resized.
        /// </summary>
        public void CheckColumn()
        {
            if (this.Columns.Count == 1)
            {
                return;
            }
            this.Columns.Clear();
            this.AddColumn<skTableCellButton>(
                "",
                "",
                this.Width - SystemInformation.VerticalScrollBarWidth,
                ContentAlignment.MiddleLeft,
                true,
                true);

        }
        /// <summary>
        /// Reference comparison against each row; returns the row's Index, or -1 if the node is not
        /// in Rows.
        /// </summary>
        public int GetChildIndex(pdTreeNode node)
        {
            int index = -1;
            foreach (DataGridViewRow item in this.Rows)
            {
                if (item == node)
                {
                    index = item.Index;
                    break;
                }
            }
            return index;
        }
        /// <summary>
        /// The node is unregistered before Rows.Insert because inserting raises RowsAdded, which
        /// subscribes the handlers again; skipping it would raise each node event twice. The index
        /// counts after removal: moving row 2 to index 5 in a six-row grid makes it the last row.
        /// </summary>
        public void SetChildIndex(pdTreeNode node, int index)
        {
            if (this.Rows.Contains(node))
            {
                this.Rows.Remove(node);
                this.UnregisterNode(node);
            }
            this.Rows.Insert(index, node);
        }
        /// <summary>
        /// Linear scan for the first row whose Name equals rowName exactly, using case-sensitive
        /// ordinal comparison. As a side effect it writes the row's position into RowIndex; the
        /// count includes non-node rows. Returns null when no row matches.
        /// </summary>
        public pdTreeNode GetNode(string rowName)
        {
            pdTreeNode node = null;
            int count = -1;
            foreach (DataGridViewRow item in this.Rows)
            {
                count++;
                if (item is pdTreeNode && ((pdTreeNode)item).Name == rowName)
                {
                    node = (pdTreeNode)item;
                    node.RowIndex = count;
                    break;
                }
            }
            return node;
        }
        /// <summary>
        /// First node whose Name contains rowName, case-sensitive; an empty rowName matches the
        /// first node scanned.
        /// </summary>
        public pdTreeNode GetNodeContainsName(string rowName)
        {
            pdTreeNode node = null;
            int count = -1;
            foreach (DataGridViewRow item in this.Rows)
            {
                count++;
                if (item is pdTreeNode && ((pdTreeNode)item).Name.Contains(rowName))
                {
                    node = (pdTreeNode)item;
                    node.RowIndex = count;
                    break;
                }
            }
            return node;
        }
        /// <summary>
        /// Case-insensitive suffix match, so "report" matches a node named "Docs\Report".
        /// </summary>
        public pdTreeNode GetNodeEndWithName(string rowName)
        {
            pdTreeNode node = null;
            int count = -1;
            foreach (DataGridViewRow item in this.Rows)
            {
                count++;
                if (item is pdTreeNode && ((pdTreeNode)item).Name.EndsWith(rowName, StringComparison.OrdinalIgnoreCase))
                {
                    node = (pdTreeNode)item;
                    node.RowIndex = count;
                    break;
                }
            }
            return node;
        }
        public void ScrollControlIntoView(pdTreeNode node)
        {
            // A node that is not in the grid has Index -1 and is ignored.
            if (node == null || node.Index < 0) return;
            this.ScrollRowToVisible(node.Index);
        }
        /// <summary>
        /// The getter refreshes the cache only when the cached node is no longer checked, scanning
        /// for the first checked row. If none is checked, it still returns the unchecked cached
        /// node.
        /// </summary>
        public pdTreeNode SelectedNode
        {
            get
            {
                if (((mSelectedNode != null && (!mSelectedNode.skChecked))))
                {
                    foreach (DataGridViewRow item in this.Rows)
                    {
                        if (item is pdTreeNode && ((pdTreeNode)item).skChecked)
                        {
                            mSelectedNode = ((pdTreeNode)item);
                            break;
                        }
                    }
                }
                return mSelectedNode;
            }
            // Setting a node only checks it and scrolls to it; the cache is updated later by
            // OnNodeCheckedChanged. A node not in Rows, or the current node, is ignored. Null
            // clears the cache but unchecks nothing.
            set
            {
                if (value != null && Rows.Contains(value) && mSelectedNode != value)
                {
                    value.skChecked = true;
                    ScrollRowToVisible(value.Index);
                }
                else if (value == null)
                {
                    mSelectedNode = null;
                }
            }
        }
        /// <summary>
        /// Children of the hidden root; this list is kept apart from Rows, which is why ClearRows
        /// empties both.
        /// </summary>
        public pdTreeNodeCollection Nodes
        {
            get
            {
                return this.mRootNode.ChildNodes;
            }
        }
        public int LabelHeight
        {
            get
            {
                return this.mLabelHeight;
            }
            set
            {
                if (value < 3)
                {
                    value = 3;
                }
                this.mLabelHeight = value;
            }
        }

        public int ItemHeight
        {
            get
            {
                return this.mItemHeight;
            }
            set
            {
                if (value < 3)
                {
                    value = 3;
                }
                this.mItemHeight = value;
            }
        }
        public int Indent
        {
            get
            {
                return this.mIndent;
            }
            set
            {
                this.mIndent = value;
            }
        }
        [Description("用于由节点的 FullPath 属性返回的路径的字符串分隔符")]
        public string PathSeparator
        {
            get
            {
                return this.mPathSeparator;
            }
            set
            {
                this.mPathSeparator = value;
            }
        }
        /// <summary>
        /// Hides the base property, so only a call through a pdTreeView reference updates the
        /// nodes, and only the root's direct children are set here.
        /// </summary>
        public new bool Enabled
        {
            get
            {
                return base.Enabled;
            }
            set
            {
                base.Enabled = value;
                foreach (pdTreeNode item in this.mRootNode.ChildNodes)
                {
                    item.Enabled = value;
                }
            }
        }

        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override ImageLayout BackgroundImageLayout
        {
            get => base.BackgroundImageLayout;
            set => base.BackgroundImageLayout = value;
        }
        /// <summary>
        /// Assigning the same image reference does nothing; a new one repaints the whole control.
        /// </summary>
        public virtual Image skBackgroundImageDrop
        {
            get => mBackgroundImageDrop;
            set
            {
                if (mBackgroundImageDrop == value) return;

                this.mBackgroundImageDrop = value;

                this.Invalidate();
            }
        }
        /// <summary>
        /// Clearing only Rows would leave Nodes still listing the removed nodes.
        /// </summary>
        public virtual void ClearRows()
        {
            this.Rows.Clear();
            this.mRootNode.ChildNodes.ClearList();
        }

        protected virtual void DrawBackgroundImage(Graphics g, Rectangle rect)
        {
        }

        /// <summary>
        /// The range runs from e.RowIndex for e.RowCount rows, so adding three rows at index 4
        /// wires rows 4, 5 and 6.
        /// </summary>
        private void OnRowsAdded(object sender, DataGridViewRowsAddedEventArgs e)
        {
            try
            {
                // Every added row is wired; a non-node row makes the cast throw, which is logged.
                for (int i = e.RowIndex; i < e.RowIndex + e.RowCount; i++)
                {
                    pdTreeNode node = (pdTreeNode)this.Rows[i];
                    node.CheckedChanged += this.OnNodeCheckedChanged;
                    node.ButtonClick += this.OnNodeButtonClick;
                    node.BeforeExpand += this.OnNodeBeforeExpand;
                    node.AfterExpand += this.OnNodeAfterExpand;
                    node.BeforeCollapse += this.OnNodeBeforeCollapse;
                    node.AfterCollapse += this.OnNodeAfterCollapse;
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "skTreeView_NodeCollectionOnAdded");
            }
        }
        /// <summary>
        /// Mirrors the subscriptions made in OnRowsAdded; removing a handler that was never added
        /// is a no-op for C# events.
        /// </summary>
        internal void UnregisterNode(pdTreeNode node)
        {
            try
            {
                node.CheckedChanged -= this.OnNodeCheckedChanged;
                node.ButtonClick -= this.OnNodeButtonClick;
                node.BeforeExpand -= this.OnNodeBeforeExpand;
                node.AfterExpand -= this.OnNodeAfterExpand;
                node.BeforeCollapse -= this.OnNodeBeforeCollapse;
                node.AfterCollapse -= this.OnNodeAfterCollapse;
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "skTreeView_NodeCollectionOnAdded");
            }
        }
        private void OnRowsRemoved(object sender, DataGridViewRowsRemovedEventArgs e)
        {
        }
        /// <summary>
        /// Trace with A selected and B newly checked: the cache becomes B before
        /// SelectedIndexChanged runs, so handlers see B. If a handler sets Cancel, A is restored
        /// and checked again. That re-entry finds A equal to the cache and its checked state equal
        /// to mSelectedChecked (true), so no second event is raised. A handler that clears
        /// SelectedNode to null keeps B. Unchecking a node also raises the event, because its state
        /// differs.
        /// </summary>
        private void OnNodeCheckedChanged(object sender, EventArgs args)
        {
            try
            {
                if (sender is pdTreeNode)
                {
                    pdTreeNode node = (pdTreeNode)sender;

                    if (node != mSelectedNode || node.skChecked != mSelectedChecked)
                    {
                        pdTreeViewArgs e = new pdTreeViewArgs(node);
                        pdTreeNode node2 = mSelectedNode;
                        mSelectedNode = node;
                        mSelectedChecked = node.skChecked;

                        SelectedIndexChanged?.Invoke(node, e);

                        if (!e.Cancel || mSelectedNode == null)
                            mSelectedNode = node;
                        else
                        {
                            mSelectedNode = node2;
                            if (mSelectedNode != null)
                            {
                                mSelectedNode.skChecked = true;
                            }
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
            }
        }
        /// <summary>
        /// Each relay passes on the original node as sender and the same args object.
        /// </summary>
        private void OnNodeButtonClick(object sender, pdTreeViewArgs e)
        {
            mButtonClick?.Invoke(sender, e);
        }
        private void OnNodeBeforeExpand(object sender, pdTreeViewArgs e)
        {
            mBeforeExpand?.Invoke(sender, e);
        }
        private void OnNodeAfterExpand(object sender, pdTreeViewArgs e)
        {
            mAfterExpand?.Invoke(sender, e);
        }
        private void OnNodeBeforeCollapse(object sender, pdTreeViewArgs e)
        {
            mBeforeCollapse?.Invoke(sender, e);
        }
        private void OnNodeAfterCollapse(object sender, pdTreeViewArgs e)
        {
            mAfterCollapse?.Invoke(sender, e);
        }
        /// <summary>
        /// Depth-first pre-order: a root with children A(A1, A2) and B yields A, A1, A2, B.
        /// Recursion depth equals tree depth.
        /// </summary>
        private List<pdTreeNode> GetAllChildNodes(pdTreeNode parent)
        {
            List<pdTreeNode> list = new List<pdTreeNode>();
            foreach (pdTreeNode node in parent.ChildNodes)
            {
                list.Add(node);
                if (node.ChildNodes.Count > 0)
                {
                    list.AddRange(this.GetAllChildNodes(node));
                }
            }
            return list;
        }
        /// <summary>
        /// Forces the Copy effect and stops the drop timer so a pending clear cannot remove the
        /// target being set now.
        /// </summary>
        private void OnDragBegin(object sender, DragEventArgs e)
        {
            pdTreeNode tNode = sender as pdTreeNode;
            e.Effect = (DragDropEffects.Copy);
            this.mDropTimer.Enabled = false;
            // A drag over a node whose GetDragRootNode result is already the drop target clears the
            // target instead, so repeated drags over the same spot toggle it.
            if (tNode.GetDragRootNode() != this.mDropTargetNode)
            {
                this.mDropTargetNode = tNode.GetDragRootNode();
                this.mShowDropLine = false;
                this.Invalidate(this.mDropRect);
                pdTreeNode node = tNode.GetDragRootNode();
                pdTreeNode node2 = node;
                if ((node.ChildNodes.Count > 0) && node.IsExpanded)
                {
                    node2 = node.ChildNodes[node.ChildNodes.Count - 1];
                    int num = 1;
                    while (!node2.Visible)
                    {
                        num++;
                        node2 = node.ChildNodes[node.ChildNodes.Count - num];
                    }
                    while (node2.ChildNodes.Count > 0)
                    {
                        node2 = node2.ChildNodes[node2.ChildNodes.Count - 1];
                    }
                    num = 1;
                    while (!node2.Visible)
                    {
                        num++;
                        node2 = node.ChildNodes[node.ChildNodes.Count - num];
                    }
                }
                // The drop line is shown again and its region repainted for the new target.
                this.mShowDropLine = true;
                this.Invalidate(this.mDropRect);
            }
            else
            {
                this.mDropTargetNode = null;
            }
        }
        private void OnDragEnd(object sender, DragEventArgs e)
        {
            this.mShowDropLine = false;
            this.Invalidate(this.mDropRect);
        }
        /// <summary>
        /// Records the target and starts the 200 ms timer only if it is not already running, so
        /// repeated leaves do not restart the countdown.
        /// </summary>
        private void OnDragMouseLeave(object sender, EventArgs e)
        {
            this.mDropTargetNode = ((pdTreeNode)sender).GetDragRootNode();
            if (!this.mDropTimer.Enabled)
            {
                this.mDropTimer.Interval = 200;
                this.mDropTimer.Enabled = true;
            }
        }
        /// <summary>
        /// Clears the target and the drop line, repaints that region and stops the timer.
        /// </summary>
        private void OnDropTimerTick(object sender, EventArgs e)
        {
            if (this.mDropTargetNode != null)
            {
                this.mDropTargetNode = null;
                this.mShowDropLine = false;
                this.Invalidate(this.mDropRect);
                this.mDropTimer.Enabled = false;
            }
        }
        /// <summary>
        /// Does nothing while mSuspendLayout is set; otherwise the whole control is repainted.
        /// </summary>
        public virtual void AutoLayout(bool refreshUI = false)
        {
            if (this.mSuspendLayout)
                return;

            this.Invalidate();
        }
        /// <summary>
        /// Counts positions while scanning rather than reading Index, returning -1 when the node is
        /// absent.
        /// </summary>
        public int GetNodeIndex(pdTreeNode node)
        {
            int index = -1;
            int count = 0;
            foreach (DataGridViewRow item in this.Rows)
            {
                if (node == item)
                {
                    index = count;
                    break;
                }
                count += 1;
            }
            return index;
        }

        /// <summary>
        /// The hover index is stored before the range check because the other mouse handlers read
        /// it. Header cells give -1, which fails the check.
        /// </summary>
        protected override void OnCellMouseEnter(DataGridViewCellEventArgs e)
        {
            this.mMouseHoverRowIndex = e.RowIndex;
            if (this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex)
            {
                ((pdTreeNode)this.Rows[this.mMouseHoverRowIndex]).OnMouseEnter(e);
            }
            base.OnCellMouseEnter(e);
        }
        protected override void OnCellMouseLeave(DataGridViewCellEventArgs e)
        {
            if (this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex)
            {
                ((pdTreeNode)this.Rows[this.mMouseHoverRowIndex]).OnMouseLeave(e);
            }
            base.OnCellMouseLeave(e);
        }

        /// <summary>
        /// Order matters: OnMouseDownInternal runs first, then the hovered node gets the event,
        /// then OnMouseDownBase.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            this.OnMouseDownInternal(e);

            if (this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex)
            {
                ((pdTreeNode)this.Rows[this.mMouseHoverRowIndex]).OnMouseDown(e);
            }
            this.OnMouseDownBase(e);
        }
        /// <summary>
        /// Here the base handler runs before the node receives the event.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex)
            {
                ((pdTreeNode)this.Rows[this.mMouseHoverRowIndex]).OnMouseUp(e);
            }
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if ((this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex))
            {
                ((pdTreeNode)this.Rows[this.mMouseHoverRowIndex]).OnMouseMove(e);
            }
        }
        protected override void OnMouseLeave(EventArgs e)
        {

            if ((this.mMouseHoverRowIndex >= 0 && this.RowCount > this.mMouseHoverRowIndex))
            {
                int num = this.mMouseHoverRowIndex;
                // Setting -2 before calling the node's leave makes the range checks in these
                // handlers fail until OnCellMouseEnter records a row again.
                this.mMouseHoverRowIndex = -2;
                ((pdTreeNode)this.Rows[num]).OnMouseLeave(e);
            }

            base.OnMouseLeave(e);
        }
        /// <summary>
        /// Goes through the SelectedNode getter, which may rescan the rows for a checked node
        /// before the double click is passed on.
        /// </summary>
        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (this.SelectedNode != null)
            {
                this.SelectedNode.OnDoubleClick(e);
            }
        }
    }
}
