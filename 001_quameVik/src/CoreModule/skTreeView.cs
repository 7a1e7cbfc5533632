/*
 * Shows a tree of skTreeNode controls stacked top-down inside a scrolling flow panel. Each node
 * added to the panel is wired to the view's handlers, which re-raise the node's selection, button
 * and expand/collapse events as the view's own events and track the selected node.
 * ActiveNodeDrapDrop makes a node a drag root and hooks its whole subtree. The drag handlers share
 * mDragRect, mDragNode, mDragLastNode and a 200 ms timer, so that DrawBackgroundImage paints one
 * drop highlight across the group. AutoLayout sizes and places the visible nodes in sorted order,
 * narrowing them when a vertical scrollbar is needed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Security.Policy;
using System.Linq;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
	/// <summary>
	/// 树结构目录视图
	/// </summary>
	[DefaultEvent("SelectedIndexChanged")]
	public class skTreeView : skFlowLayoutPanel
	{
        /// <summary>
        /// 选择项发生改变的时候发生
        /// </summary>
        public event EventHandler<skTreeViewArgs> SelectedIndexChanged;

        /// <summary>
        /// 图像按钮被点击时发生
        /// </summary>
        public event EventHandler<skTreeViewArgs> ButtonClick;

        /// <summary>
        /// 发生展开之前。
        /// </summary>
        public event EventHandler<skTreeViewArgs> BeforeExpand;

        /// <summary>
        /// 发生展开之后。
        /// </summary>
        public event EventHandler<skTreeViewArgs> AfterExpand;

        /// <summary>
        /// 发生折叠之前。
        /// </summary>
        public event EventHandler<skTreeViewArgs> BeforeCollapse;

        /// <summary>
        /// 发生折叠之后
        /// </summary>
        public event EventHandler<skTreeViewArgs> AfterCollapse;


		ImageList mImageList = null;
		/// <summary>
		/// Last node reported through node_CheckedChanged; the SelectedNode getter may replace it
		/// with whichever child is actually checked.
		/// </summary>
		private skTreeNode mSelectNode;
		/// <summary>
		/// skChecked value of mSelectNode when it was last recorded, so a node that toggles its own
		/// state still counts as a change.
		/// </summary>
		private bool mLastSelectState;
		private int mLabelHeight;
		private int mItemHeight;
		private int mIndent;
		private skTreeNode mRootNode;
		private string mPathSeparator;
		/// <summary>
		/// Area of the current drop highlight, in panel coordinates; it is invalidated both before
		/// and after it is recomputed so the old and new areas repaint.
		/// </summary>
		private Rectangle mDragRect;
		/// <summary>
		/// Drag root of the group most recently entered or left; a leave followed by an enter in
		/// the same group uses it to keep the highlight alive.
		/// </summary>
		private skTreeNode mDragLastNode;
		/// <summary>
		/// Fires 200 ms after a drag leaves a node and clears the highlight unless an enter in the
		/// same group has cancelled it first.
		/// </summary>
		private System.Windows.Forms.Timer mTimerDrag;
		/// <summary>
		/// While true, DrawBackgroundImage paints only the drop image in mDragRect.
		/// </summary>
		private bool mDragNode;
		private Image mBackgroundImageDrop;
        

		/// <summary>
		/// 构造一个新的TreeControl实例。
		/// </summary>
		public skTreeView()
		{
			mLabelHeight = 32;
			mItemHeight = 28;
			mIndent = 19;
			mPathSeparator = "/";
			mDragRect = Rectangle.Empty;
			mTimerDrag = new System.Windows.Forms.Timer();
			mBackgroundImageDrop = MyResource.GetImage("Image.png", RotateFlipType.RotateNoneFlipNone);
			
			// Disables the standard Click/DoubleClick handling on the panel itself; nodes raise
			// their own events.
			this.SetStyle(ControlStyles.StandardClick, false);
			this.SetStyle(ControlStyles.UseTextForAccessibility, false);
			
			// The flow direction is fixed here through base, because this class hides
			// skFlowDirection behind a read-only property.
			base.skFlowDirection = System.Windows.Forms.FlowDirection.TopDown;
			this.WrapContents = false;
			this.HScroll = false;
			this.TabStop = true;
			this.Anchor = AnchorStyles.None;
			this.Margin = Padding.Empty;
			this.Padding = Padding.Empty;
			mAutoSizeScrollView = true;
			mShowGroup = false;
			mBackgroundColor = Color.FromArgb(250, 250, 250);
			this.AutoScroll = true;
			// Hidden root that owns the top-level Nodes collection; it is never exposed to callers
			// and has no other role here.
			mRootNode = new skTreeNode(this);
			mRootNode.Text = "RootNode";
			mTimerDrag.Tick += new EventHandler(mTimerDrag_Tick);
			// Every skTreeNode added to or removed from Controls gets its event wiring attached or
			// detached through these handlers.
			this.ControlAdded += new ControlEventHandler(this.node_ControlAdded);
			this.ControlRemoved += new ControlEventHandler(this.node_ControlRemoved);
		}

		/// <summary>
		/// 获取用于显示控件中的不同Node的 ImageList
		/// </summary>
		public ImageList ImageList
		{
			get
			{
				return mImageList;
			}
			set
			{
				mImageList = value;
			}
		}

		/// <summary>
		/// 获取当前选中的节点
		/// </summary>
		public skTreeNode SelectedNode
		{
			get
			{
				// If the remembered node is no longer checked, the first checked skTreeNode in
				// Controls takes its place; if none is checked, the stale node is still returned.
				if (mSelectNode != null && !mSelectNode.skChecked)
				{
					foreach (Control control in this.Controls)
					{
						skTreeNode treeNode = control as skTreeNode;
						if (treeNode != null && treeNode.skChecked)
						{
							mSelectNode = treeNode;
							break;
						}
					}
				}

				return mSelectNode;
			}
			set
			{
				if (value != null && this.Controls.Contains(value))
				{
					// The field is not written here; setting skChecked is left to drive
					// node_CheckedChanged, which records the selection and raises
					// SelectedIndexChanged. A node that is not in Controls is ignored.
					if (mSelectNode != value)
					{
						value.skChecked = true;
						this.ScrollControlIntoView(value);
					}
				}
				else if(value == null)
				{
					mSelectNode = null;
				}
			}
		}

	

		/// <summary>
		/// 获取节点集合
		/// </summary>
		public skTreeNodeCollection Nodes
		{
			get
			{
				// Top-level nodes are the children of the hidden root, not the panel's Controls
				// collection.
				return mRootNode.ChildNodes;
			}
		}

		/// <summary>
		/// 获取分割线节点高度
		/// </summary>
		public int LabelHeight
		{
			get
			{
				return mLabelHeight;
			}
			set
			{
				// Values below 3 are raised to 3, so a value of 0 or less stores 3.
				if (value < 3)
				{
					value = 3;
				}
				mLabelHeight = value;
			}
		}

		/// <summary>
		/// 获取项的高度
		/// </summary>
		public int ItemHeight
		{
			get
			{
				return mItemHeight;
			}
			set
			{
				if (value < 3)
				{
					value = 3;
				}
				mItemHeight = value;
			}
		}

		/// <summary>
		/// 获取或设置缩进的距离
		/// </summary>
		public int Indent
		{
			get
			{
				return mIndent;
			}
			set
			{
				// No lower bound is applied, unlike LabelHeight and ItemHeight.
				mIndent = value;
			}
		}


        /// <summary>
        /// 获取或设置用于由节点的 FullPath 属性返回的路径的字符串分隔符。
        /// </summary>
        [Description("用于由节点的 FullPath 属性返回的路径的字符串分隔符")]
		public string PathSeparator
		{
			get
			{
				return mPathSeparator;
			}
			set
			{
			    mPathSeparator = value;
			}
		}


		/// <summary>
		/// 获取或设置启用TreeView状态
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

				// 子菜单通知禁用
                foreach (skTreeNode el in mRootNode.ChildNodes)
                {
                    el.Enabled = value;
                }
			}
		}

		/// <summary>
		/// 不允许设置BackgroundImageLayout属性
		/// </summary>
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public override ImageLayout BackgroundImageLayout
		{
			get
			{
				return base.BackgroundImageLayout;
			}

			set
			{
				base.BackgroundImageLayout = value;
			}
		}
		
		/// <summary>
		/// 获取子项的值
		/// </summary>
		public new FlowDirection skFlowDirection
		{ 
			// Read-only here, so callers cannot change the TopDown flow that the constructor sets.
			get
			{
				return base.skFlowDirection;
			}
		}




		/// <summary>
		/// NodeDrop时的背景图片。
		/// </summary>
		public virtual Image skBackgroundImageDrop
		{
			get
			{
				return mBackgroundImageDrop;
			}
			set
			{
				if (mBackgroundImageDrop == value)
				{
					return;
				}
				mBackgroundImageDrop = value;
				// Marks the control for redraw; setting the same image again returns early without
				// a repaint.
				NeedsDisplay = true;
			}
		}

		/// <summary>
		/// 绘制背景图片
		/// </summary>
		/// <param name="g"></param>
		/// <param name="rect"></param>
		protected override void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
			// During a drag, only the drop image is drawn over mDragRect, and the normal
			// background image and shadow fill are skipped.
			if (mDragNode)
			{
				skGuiHelper.DrawImage(g, mDragRect, mSplit, mBackgroundImageDrop, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
				return;
			}

			if (mBackgroundImage != null)
			{
				// With no split rectangle, the whole image is laid out by alignment and stretch;
				// otherwise the split-based draw picks the part that matches the enabled and mouse
				// state.
				if (mSplit.IsEmpty)
				{
					skGuiHelper.DrawBackgroudImage(g, rect, mBackgroundImage, mBackgroundImageAlign, mBackgroundImageStretch);
				}
				else
				{
					skGuiHelper.DrawImage(g, rect, mSplit, mBackgroundImage, this.Enabled, mMouseState, mBackgroundImageState, skImageLayout.Horizontal, false);
				}
			}
			
			// 背景颜色
			if (mBackgroundColorShadow != Color.Empty)
			{
				// The shadow colour is filled after the image, so it paints over it.
				skGuiHelper.FillRect(g, rect, mBackgroundColorShadow, true);
			}
		}

		/// <summary>
		/// 控件添加了子控件
		/// </summary>
		private void node_ControlAdded(object sender, ControlEventArgs e)
		{
			if (e.Control is skTreeNode)
			{
				skTreeNode node = (skTreeNode)e.Control;
				node.CheckedChanged += new EventHandler(node_CheckedChanged);
				node.ButtonClick += new EventHandler<skTreeViewArgs>(node_ButtonClick);
				node.BeforeExpand += new EventHandler<skTreeViewArgs>(node_BeforeExpand);
				node.AfterExpand += new EventHandler<skTreeViewArgs>(node_AfterExpand);
				node.BeforeCollapse += new EventHandler<skTreeViewArgs>(node_BeforeCollapse);
				node.AfterCollapse += new EventHandler<skTreeViewArgs>(node_AfterCollapse);
                // A node whose parent belongs to a drag group inherits that group's root and both
                // sets of drag handlers, so nodes added after ActiveNodeDrapDrop still take part
                // in the drag.
                if (node.Parent.GetDragRootNode() != null)
                {
					node.AllowDrop = true;
					node.SetDragRootNode(node.Parent.GetDragRootNode());
					node.DragEnter += new DragEventHandler(node_DragEnter);
					node.DragLeave += new EventHandler(node_DragLeave);
					node.DragDrop += new DragEventHandler(node_DragDrop);
                    if (node.GetDragRootNode().GetDragEnterHandler() != null)
                    {
						node.DragEnter += node.GetDragRootNode().GetDragEnterHandler();//Enter
                    }
                    if (node.GetDragRootNode().GetDragDropHandler() != null) 
                    {
						node.DragDrop += node.GetDragRootNode().GetDragDropHandler();
                    }
                    if (node.GetDragRootNode().GetDragLeaveHandler() != null) 
                    {
						node.DragLeave += node.GetDragRootNode().GetDragLeaveHandler();
                    }
                }
			}
		}

		/// <summary>
		/// 移除了子控件
		/// </summary>
		private void node_ControlRemoved(object sender, ControlEventArgs e)
		{
			if (e.Control is skTreeNode)
			{
				skTreeNode node = (skTreeNode)e.Control;
				// Removing a new delegate works because delegates that share the same target and
				// method compare equal.
				node.CheckedChanged -= new EventHandler(node_CheckedChanged);
				node.ButtonClick -= new EventHandler<skTreeViewArgs>(node_ButtonClick);
				node.BeforeExpand -= new EventHandler<skTreeViewArgs>(node_BeforeExpand);
				node.AfterExpand -= new EventHandler<skTreeViewArgs>(node_AfterExpand);
				node.BeforeCollapse -= new EventHandler<skTreeViewArgs>(node_BeforeCollapse);
				node.AfterCollapse -= new EventHandler<skTreeViewArgs>(node_AfterCollapse);
                if (node.Parent.GetDragRootNode() != null)
                {
					node.DragEnter -= new DragEventHandler(node_DragEnter);
					node.DragLeave -= new EventHandler(node_DragLeave);
					node.DragDrop -= new DragEventHandler(node_DragDrop);
                    if (node.GetDragRootNode().GetDragEnterHandler() != null)
                    {
						node.DragEnter -= node.GetDragRootNode().GetDragEnterHandler();//Enter
					}
                    if (node.GetDragRootNode().GetDragDropHandler() != null) 
                    {
						node.DragDrop -= node.GetDragRootNode().GetDragDropHandler();
                    }
                    if (node.GetDragRootNode().GetDragLeaveHandler() != null)
                    {
						node.DragLeave -= node.GetDragRootNode().GetDragLeaveHandler();
					}
                }
			}
		}

		/// <summary>
		/// 节点的选择状态发生改变
		/// </summary>
		private void node_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				skTreeNode node = sender as skTreeNode;
                if (node == null)
                {
					return;
                }

				// Handles both a new node being selected and the same node changing its checked
				// state; a repeat with no change raises nothing.
				if (node != mSelectNode || node.skChecked != mLastSelectState)
				{
					skTreeViewArgs args = new skTreeViewArgs(node);
					// The fields are updated before the event is raised, so handlers that read
					// SelectedNode already see the new node.
					skTreeNode lastSelectNode = mSelectNode; // 先保存上一个
					mSelectNode = node; // 配置选择的
					mLastSelectState = node.skChecked;

					if (SelectedIndexChanged != null)
					{
						SelectedIndexChanged(node, args);
					}

					// A handler that sets Cancel restores the previous node and re-checks it; when
					// there was no previous node, the selection becomes null.
					if (args.Cancel == true && mSelectNode != null)
					{// 如果已经取消了
						mSelectNode = lastSelectNode;
						if (mSelectNode != null)
						{
							mSelectNode.skChecked = true;
						}
					}
					else
					{
						// 保存状态
						mSelectNode = node;
					}

				}
			}
			catch (Exception ex)
			{
				// Exceptions from subscribers are logged and swallowed so that a node's state
				// change is not broken by a failing handler.
				CoreFoundation.Common.LogException(ex.ToString());
			}
		}

		/// <summary>
		/// 节点的图像按钮被点击
		/// </summary>
		private void node_ButtonClick(object sender, skTreeViewArgs e)
		{
			if (ButtonClick != null)
			{
				ButtonClick(sender, e);
			}
		}

		/// <summary>
		/// 展开之前发生
		/// </summary>
		private void node_BeforeExpand(object sender, skTreeViewArgs e)
		{
			if (BeforeExpand != null)
			{
				BeforeExpand(sender, e);
			}
		}



		/// <summary>
		///  展开之后发生
		/// </summary>
		private void node_AfterExpand(object sender, skTreeViewArgs e)
		{
			if (AfterExpand != null)
			{
				AfterExpand(sender, e);
			}
		}

		/// <summary>
		///  折叠之前发生
		/// </summary>
		private void node_BeforeCollapse(object sender, skTreeViewArgs e)
		{
			if (BeforeCollapse != null)
			{
				BeforeCollapse(sender, e);
			}
		}

		/// <summary>
		///  折叠之后发生
		/// </summary>
		private void node_AfterCollapse(object sender, skTreeViewArgs e)
		{
			if (AfterCollapse != null)
			{
				AfterCollapse(sender, e);
			}
		}




		#region 拖放

		/// <summary>
		/// 将事件分配到所有子节点
		/// </summary>
		public void ActiveNodeDrapDrop(skTreeNode node, DragEventHandler nodeDragDrop)
		{
			// Convenience overload that wires only the drop handler.
			ActiveNodeDrapDrop(node, null, nodeDragDrop, null);
		}

		/// <summary>
		/// 将Enter和Drop事件分配到所有节点
		/// </summary>
		public void ActiveNodeDrapDrop(skTreeNode node, DragEventHandler nodeDragEnter, DragEventHandler nodeDragDrop)
		{
			ActiveNodeDrapDrop(node, nodeDragEnter, nodeDragDrop, null);
		}

		/// <summary>
		///  将Enter、Drop和Leave事件分配到所有节点
		/// </summary>
		public void ActiveNodeDrapDrop(skTreeNode node, DragEventHandler nodeDragEnter, DragEventHandler nodeDragDrop, EventHandler nodeDragLeave)
		{
			//将本节点设置为可拖动
			node.AllowDrop = true;
			//让子节点用父节点设置的传递参数，而非自带参数
			node.SetDragRootNode(node);

			//设置拖动时触发的事件
  			node.SetDragEnterHandler(nodeDragEnter);
  			node.SetDragDropHandler(nodeDragDrop);
  			node.SetDragLeaveHandler(nodeDragLeave);
		


			//对于本节点的所有子节点，都设置拖动事件
			foreach(skTreeNode childNode in ToChildNodeList(node))
			{			
				childNode.AllowDrop = true;
				childNode.SetDragRootNode(node);
				childNode.DragEnter -= new DragEventHandler(node_DragEnter);
				childNode.DragEnter += new DragEventHandler(node_DragEnter);
				childNode.DragLeave-= new EventHandler(node_DragLeave);
				childNode.DragLeave += new EventHandler(node_DragLeave);
				childNode.DragDrop -= new DragEventHandler(node_DragDrop);
				childNode.DragDrop += new DragEventHandler(node_DragDrop);

				if(nodeDragEnter != null){
					childNode.DragEnter -= nodeDragEnter;  // 剔除，防止重复
					childNode.DragEnter += nodeDragEnter;
				}
				if(nodeDragDrop != null){
					childNode.DragDrop -= nodeDragDrop;  // 剔除，防止重复
					childNode.DragDrop += nodeDragDrop;

				}
				if(nodeDragLeave != null){
					childNode.DragLeave -= nodeDragLeave;  // 剔除，防止重复
					childNode.DragLeave += nodeDragLeave;
				}

			}

			// The root node itself is wired the same way as its descendants, again removing before
			// adding.
			node.DragEnter -= new DragEventHandler(node_DragEnter);
			node.DragEnter += new DragEventHandler(node_DragEnter);
			node.DragLeave -= new EventHandler(node_DragLeave);
			node.DragLeave += new EventHandler(node_DragLeave);
			node.DragDrop -= new DragEventHandler(node_DragDrop);
			node.DragDrop += new DragEventHandler(node_DragDrop);
			if(nodeDragEnter != null){
				node.DragEnter -= nodeDragEnter;  // 剔除，防止重复
				node.DragEnter += nodeDragEnter;
			}
			if(nodeDragDrop != null){
				node.DragDrop -= nodeDragDrop;  // 剔除，防止重复
				node.DragDrop += nodeDragDrop;
				
			}
			if(nodeDragLeave != null){
				node.DragLeave -= nodeDragLeave;  // 剔除，防止重复
				node.DragLeave += nodeDragLeave;
			}
		}



		/// <summary>
		/// 递归添加子节点到列表
		/// </summary>
		private List<skTreeNode> ToChildNodeList(skTreeNode parentNode)
		{
			// Collects descendants depth-first in pre-order: a root with children A (having A1)
			// and B yields A, A1, B.
			List<skTreeNode> list = new List<skTreeNode>();
			foreach (skTreeNode node in parentNode.ChildNodes)
			{
				list.Add(node);
				if (node.ChildNodes.Count > 0)
				{
					list.AddRange(ToChildNodeList(node));
				}
			}
			return list;
		}



		/// <summary>
		/// 拖动时被触发
		/// </summary>
		private void node_DragEnter(object sender, DragEventArgs e)
		{
			skTreeNode node = sender as skTreeNode;
			// Always offers a copy effect, so drops are accepted on any node in a drag group.
			e.Effect = DragDropEffects.Copy;

			// Stops a pending clear from an earlier DragLeave.
			mTimerDrag.Enabled = false;
			// A leave followed by an enter in the same group arrives here: clearing mDragLastNode
			// makes the next timer tick do nothing, so the highlight stays.
			if (node.GetDragRootNode() == mDragLastNode)
			{// 相同节点
				mDragLastNode = null;
			}
			else
			{
				mDragLastNode = node.GetDragRootNode();
				mDragNode = false;
				// Repaints the old highlight area before the new one is computed.
				this.Invalidate(mDragRect);
				skTreeNode startNode = node.GetDragRootNode();
				skTreeNode endNode = startNode;

				// 最后一个子节点的最后一个子节点的最后一个子节点 ... ...的最后一个子节点
                if (startNode.ChildNodes.Count > 0 && startNode.IsExpanded)
                {
					endNode = startNode.ChildNodes[startNode.ChildNodes.Count - 1];
					int index = 1;
					// Walks back from the last child until a visible one is found; if every child
					// is hidden the drag root itself ends the area.
					while (!endNode.Visible && index < startNode.ChildNodes.Count)
					{// 至少有一个节点要可见
						index++;
						endNode = startNode.ChildNodes[startNode.ChildNodes.Count - index];
					}
					if (!endNode.Visible)
					{
						endNode = startNode;
					}

					// Descends through the last visible child at each level to reach the deepest
					// trailing node, whose Bottom ends the highlighted area.
					while (endNode.ChildNodes.Count != 0 && endNode.IsExpanded)
					{
						skTreeNode lastVisible = LastVisibleChild(endNode);
						if (lastVisible == null)
						{
							break;
						}
						endNode = lastVisible;
					}
					index = 1;
					while (!endNode.Visible)
					{// 至少有一个节点要可见
						index++;
						endNode = startNode.ChildNodes[startNode.ChildNodes.Count - index];
					}
                }
				// The area spans from the drag root's top to the end node's bottom; for example, a
				// root at Top 40 and an end node with Bottom 152 give a height of 112.
				mDragNode = true;
				mDragRect = new Rectangle(startNode.Left, startNode.Top, endNode.Width, endNode.Bottom - startNode.Top);
				this.Invalidate(mDragRect);
			}
		}

		/// <summary>
		/// 拖放时被触发 
		/// </summary>
		private void node_DragDrop(object sender, DragEventArgs e)
		{
			// A drop ends the highlight at once, with no timer delay.
			mDragNode = false;
			mDragLastNode = null;
			this.Invalidate(mDragRect);
		}

		/// <summary>
		/// 获取最后一个可见的子节点
		/// </summary>
		private skTreeNode LastVisibleChild(skTreeNode parent)
		{
			// Scans from the last child backwards and returns null when every child is hidden.
			for (int i = parent.ChildNodes.Count - 1; i >= 0; i--)
			{
				if (parent.ChildNodes[i].Visible)
				{
					return parent.ChildNodes[i];
				}
			}
			return null;
		}


		/// <summary>
		/// 离开区域时被触发
		/// </summary>
		private void node_DragLeave(object sender, EventArgs e)
		{
			// Records the group being left and starts the timer; if the drag enters the same group
			// within 200 ms, node_DragEnter cancels the clear.
			mDragLastNode = ((skTreeNode)sender).GetDragRootNode();
			if (!mTimerDrag.Enabled)
			{
				// The interval is only set when the timer is not already running, so repeated
				// leaves do not restart the countdown.
				mTimerDrag.Interval = 200;
				mTimerDrag.Enabled = true;
			}
		}

		/// <summary>
		/// 定时器
		/// </summary>
		private void mTimerDrag_Tick(object sender, EventArgs e)
		{
			// Runs only while a leave is pending; it clears the highlight, repaints its area, and
			// stops itself.
			if (mDragLastNode != null)
			{
				mDragLastNode = null;
				mDragNode = false;
				this.Invalidate(mDragRect);
				mTimerDrag.Enabled = false;
			}
		}
		#endregion

		#region 布局
		/// <summary>
		/// 自动布局
		/// </summary>
		public override void AutoLayout(bool refreshUI = false)
		{
			// Layout is skipped entirely while suspended, and mVisibleItemCount keeps its old
			// value.
			if (mSuspendLayout)
			{
				return;
			}
			
			mVisibleItemCount = 0;
			List<skTreeNode> controlList = new List<skTreeNode>();
			foreach (Control childContrl in this.Controls)
			{
				skTreeNode treeNode = childContrl as skTreeNode;
				if (treeNode != null)
				{
					controlList.Add(treeNode);
				}
			}
			// Only skTreeNode children are laid out, in the order given by skTreeNodeCompare
			// rather than the order of Controls.
			controlList.Sort(new skTreeNodeCompare());

			foreach (var item in controlList)
			{
                if (item.skText == "-0.1" || item.skText == "-0.2" || item.skText == "-0.3")
                {
					Console.WriteLine($"当前项为{item.skText}， index 为{item.TabIndex}，location 为：{item.Location.ToString()}");
                }
            }

			// 绘制位置
			int left = this.Padding.Left;
			int rigth = this.Width - this.Padding.Right;
			int top = this.Padding.Top;

			// 统计所有控件
			int totalHeight = 0;
			// Each node's height is CustomHeight when it is positive, otherwise LabelHeight for
			// labels and ItemHeight for the rest, plus its vertical margin. Hidden nodes are
			// counted too. For example, 20 items of 28 px with a 2 px vertical margin total 600.
			foreach (skTreeNode item in controlList)
			{
				Padding padText = item.Margin;
				var pixel = item.CustomHeight > 0 ? item.CustomHeight : (item.IsLabel ? this.LabelHeight : this.ItemHeight);
				totalHeight += pixel + padText.Vertical;
			}

			// When the content is at least as tall as the panel, the scrollbar width is taken off
			// the usable width; with the 600 px example and a 500 px panel, the nodes become
			// narrower.
			if (totalHeight >= this.Height)
			{
				// 垂直滚动条显示
				rigth -= SystemInformation.VerticalScrollBarWidth;
			}

			// 根据情况来子布局
			List<Control> childList = new List<Control>();
			foreach (skTreeNode node in controlList)
			{
				// 保险起见不可见的坐标都设置为0
				if (!node.Visible)
				{
					// Hidden nodes are parked at the origin and take no vertical space in the
					// stack.
					node.Location = Point.Empty;
					continue;
				}


				childList.Add(node);

				Padding pad = node.Margin;
				var pixel = node.CustomHeight > 0 ? node.CustomHeight : (node.IsLabel ? this.LabelHeight : this.ItemHeight);
				int nodeH = pixel;
				// Each visible node fills the usable width minus its horizontal margin, so the
				// node width follows the panel width on every layout pass.
				node.Size = new System.Drawing.Size(rigth - left - pad.Horizontal, nodeH);
                node.Location = new System.Drawing.Point(left + pad.Left, top + pad.Top);



                if (node.skText == "-0.1" || node.skText == "-0.2" || node.skText == "-0.3")
                {
                    Console.WriteLine($"当前项为{node.skText}， index 为{node.TabIndex}，location 为：{node.Location.ToString()}");
                }

                // Moves top past this node so the next visible node stacks below it.
                top = top + pad.Top + node.Height + pad.Top;
			}

			// 可视的子元素数量
			mVisibleItemCount = childList.Count;


            foreach (var item in controlList)
            {
                if (item.skText == "-0.1" || item.skText == "-0.2" || item.skText == "-0.3")
                {
                    Console.WriteLine($"当前项为{item.skText}， index 为{item.TabIndex}，location 为：{item.Location.ToString()}");
                }
            }
            // The whole control is invalidated so the no-data hint redraws against the new node
            // count.
            if (mShowNoData)
			{// 刷新无数据提示
				this.Invalidate();
			}
		}
		#endregion
	}
}
