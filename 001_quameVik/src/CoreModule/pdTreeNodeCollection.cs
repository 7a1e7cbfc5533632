/*
 * Keeps the child nodes of one pdTreeNode and keeps them in step with the rows of that owner's
 * TreeView grid. Every Add overload either builds a node or takes one, and all of them end in
 * InsertNode. InsertNode sets the node's height, parent and tree view, gives it a single empty
 * cell when needed, and places it among the grid rows. It then sets the node's visibility from the
 * owner and only after that records the node in the list. A positioned insert finds its grid row
 * by locating the owner's row and skipping the rows that CountRows reports for earlier children
 * and their descendants. Nodes are removed through their own Remove or through RemoveSilent, and
 * keys are looked up either case-sensitively among direct children or case-insensitively through
 * the whole subtree.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
namespace quameVik.CoreModule
{
	/// <summary>
	/// Derives from CollectionBase, so the children live in base.List; ToolboxItem(false) keeps the
	/// type out of the designer toolbox.
	/// </summary>
	[System.ComponentModel.ToolboxItem(false)]
	public class pdTreeNodeCollection : CollectionBase
	{
		/// <summary>
		/// Node whose children this list holds. Its TreeView supplies row heights and the grid
		/// rows, and it becomes mParent of every inserted node.
		/// </summary>
		private pdTreeNode ownerNode;
		/// <summary>
		/// Stores the owner without checking it. Any insert later reads ownerNode.TreeView, so the
		/// owner needs a tree view before the first Add.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNodeCollection(pdTreeNode owner)
		{
			this.ownerNode = owner;
		}
		/// <summary>
		/// Appends at the end of both the grid rows and this list by way of AddNode.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual pdTreeNode Add(pdTreeNode node, int rowIndex = -1)
		{
			return this.AddNode(node, -1);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, int rowIndex = -1)
		{
			return this.AddNode(new pdTreeNode(key, text), -1);
		}
		/// <summary>
		/// Overloads without an index pass -1 as the position, so InsertNode takes its append
		/// branch, where rowIndex is never read.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Color foreColor, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, false, false), -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Color foreColor, bool isLabel, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, isLabel, false), -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Color foreColor, bool isLabel, bool showPlusMinus, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, isLabel, showPlusMinus), -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, bool isLabel, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, Color.Black, isLabel, false), -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, bool isLabel, bool showPlusMinus, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, Color.Black, isLabel, showPlusMinus), -1, rowIndex);
		}
		/// <summary>
		/// Icon overloads store the image with skImageState.OneState and use Color.Black unless a
		/// colour parameter exists.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, bool isLabel, bool showPlusMinus, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, isLabel, showPlusMinus);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, -1, rowIndex);
		}
		/// <summary>
		/// NodeCountNumber is stored as the node's badge string exactly as passed.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Image nodeIcon, string NodeCountNumber, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skBadgeNumberString = NodeCountNumber;
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, Image nodeIcon, string NodeCountNumber, object tag, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skBadgeNumberString = NodeCountNumber;
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			node.Tag = tag;
			return this.InsertNode(node, -1, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(string key, string text, bool showPlusMinus, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, showPlusMinus);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, -1, rowIndex);
		}
		/// <summary>
		/// index is the position among this owner's children. With rowIndex at -1 the grid row is
		/// computed from the owner's row; any other value is used as given and only clamped to
		/// RowCount.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual pdTreeNode Add(int index, pdTreeNode node, int rowIndex = -1)
		{
			return this.InsertNode(node, index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Color foreColor, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, false, false), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Color foreColor, bool isLabel, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, isLabel, false), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Color foreColor, bool isLabel, bool showPlusMinus, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, foreColor, isLabel, showPlusMinus), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, bool isLabel, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, Color.Black, isLabel, false), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, bool isLabel, bool showPlusMinus, int rowIndex = -1)
		{
			return this.InsertNode(new pdTreeNode(key, text, Color.Black, isLabel, showPlusMinus), index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, bool isLabel, bool showPlusMinus, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, isLabel, showPlusMinus);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Image nodeIcon, string NodeCountNumber, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skBadgeNumberString = NodeCountNumber;
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, Image nodeIcon, string nodeCountNumber, object tag, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, false);
			node.skBadgeNumberString = nodeCountNumber;
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			node.Tag = tag;
			return this.InsertNode(node, index, rowIndex);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode Add(int index, string key, string text, bool showPlusMinus, Image nodeIcon, int rowIndex = -1)
		{
			pdTreeNode node = new pdTreeNode(key, text, Color.Black, false, showPlusMinus);
			node.skIcon = nodeIcon;
			node.skIconState = skImageState.OneState;
			return this.InsertNode(node, index, rowIndex);
		}
		/// <summary>
		/// Shared append path for Add(node) and AddRange, always with position -1.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private pdTreeNode AddNode(pdTreeNode node, int rowIndex = -1)
		{
			return this.InsertNode(node, -1, rowIndex);
		}
		/// <summary>
		/// Throws ArgumentNullException for a null node before touching the grid. rowIndex is only
		/// read when index is zero or more.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private pdTreeNode InsertNode(pdTreeNode node, int index, int rowIndex = -1)
		{
			if (node == null)
			{
				throw new ArgumentNullException("node");
			}
			// A positive CustomHeight wins. Otherwise a label takes the tree's LabelHeight and any
			// other node takes ItemHeight, so CustomHeight 0 on a non-label gives ItemHeight.
			int nodeHeight;
			if (node.CustomHeight <= 0)
			{
				if (!node.IsLabel)
				{
					nodeHeight = this.ownerNode.TreeView.ItemHeight;
				}
				else
				{
					nodeHeight = this.ownerNode.TreeView.LabelHeight;
				}
			}
			else
			{
				nodeHeight = node.CustomHeight;
			}
			int height = nodeHeight;
			// Must be set before the row search below, which compares grid rows against
			// node.mParent to find the owner's row.
			node.mParent = this.ownerNode;
			node.mTreeView = this.ownerNode.TreeView;
			node.Height = height;
			this.ownerNode.TreeView.CheckColumn();
			// A node that does not have exactly one cell is given a fresh set built from a single
			// empty string value.
			if (node.Cells.Count != 1)
			{
				node.CreateCells(this.ownerNode.TreeView, new object[]
				{
					""
				});
			}
			if (index >= 0)
			{
				if (rowIndex < 0)
				{
					int ownerRowIndex = -1;
					IEnumerator enumerator = ((IEnumerable)this.ownerNode.mTreeView.Rows).GetEnumerator();
					try
					{
						while (enumerator.MoveNext())
						{
							DataGridViewRow dataGridViewRow = (DataGridViewRow)enumerator.Current;
							ownerRowIndex++;
							// mParent was set to ownerNode above, so this loop stops at the
							// owner's own row. The counter starts at -1 and is increased before
							// the test, so an owner at grid row 4 gives ownerRowIndex 4.
							if (dataGridViewRow == node.mParent)
							{
								break;
							}
						}
					}
					finally
					{
						IDisposable disposable;
						if ((disposable = (enumerator as IDisposable)) != null)
						{
							disposable.Dispose();
						}
					}
					// With the owner at grid row 4 and index 2, rowIndex becomes 4 + 1 plus the rows
					// of the first two children and all their descendants. If the owner row is never
					// found, the count runs to RowCount - 1 and the clamp below turns the insert into
					// an append.
					rowIndex = ownerRowIndex + 1;
					for (int i = 0; i < index; i++)
					{
						rowIndex += this.CountRows(this[i]);
					}
				}
				// Rows.Insert accepts RowCount as the position one past the end. A computed 12 in
				// a grid of 10 rows therefore becomes 10 and the row is appended.
				if (rowIndex > this.ownerNode.TreeView.RowCount)
				{
					rowIndex = this.ownerNode.TreeView.RowCount;
				}
				// The row number is stored on the node before the grid insert.
				node.RowIndex = rowIndex;
				this.ownerNode.TreeView.Rows.Insert(rowIndex, node);
			}
			else
			{
				// RowCount is read before Rows.Add, so it equals the index the new row receives;
				// with 7 rows the node gets RowIndex 7.
				node.RowIndex = this.ownerNode.TreeView.RowCount;
				this.ownerNode.TreeView.Rows.Add(node);
			}
			// Only applied while the tree is shown. A child is visible only when its owner is
			// visible and expanded, so a collapsed owner hides the new row.
			if (this.ownerNode.TreeView.Visible)
			{
				pdTreeNode target = node;
				bool visible;
				if (this.ownerNode.Visible)
				{
					visible = this.ownerNode.IsExpanded;
				}
				else
				{
					visible = false;
				}
				target.Visible = visible;
			}
			// The list is updated last, so the CountRows loop above sees only the children that
			// already existed. index must not exceed Count, because List.Insert rejects larger
			// positions.
			if (index >= 0)
			{
				base.List.Insert(index, node);
			}
			else
			{
				base.List.Add(node);
			}
			return node;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual void AddRange(pdTreeNode[] nodes)
		{
			if (nodes == null)
			{
				throw new ArgumentNullException("nodes");
			}
			pdTreeNode[] array = nodes;
			for (int i = 0; i < array.Length; i++)
			{
				pdTreeNode node = array[i];
				this.AddNode(node, -1);
			}
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual void Clear()
		{
			IEnumerator enumerator = this.ownerNode.ChildNodes.GetEnumerator();
			try
			{
				while (enumerator.MoveNext())
				{
					((pdTreeNode)enumerator.Current).Remove(false);
				}
			}
			finally
			{
				IDisposable disposable = enumerator as IDisposable;
				if (disposable != null)
				{
					disposable.Dispose();
				}
			}
			base.List.Clear();
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual void ClearList()
		{
			base.List.Clear();
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool Contains(pdTreeNode node)
		{
			return base.List.Contains(node);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Remove(pdTreeNode node)
		{
			node.Remove(false);
			if (base.List.Contains(node))
			{
				base.List.Remove(node);
			}
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal void RemoveSilent(pdTreeNode node)
		{
			if (base.List.Contains(node))
			{
				base.List.Remove(node);
			}
			if (this.ownerNode != null && this.ownerNode.TreeView != null)
			{
				this.ownerNode.TreeView.UnregisterNode(node);
			}
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private int CountRows(pdTreeNode node)
		{
			int count = 1;
			if (node != null)
			{
				IEnumerator enumerator = node.ChildNodes.GetEnumerator();
				while (enumerator.MoveNext())
				{
					count += this.CountRows((pdTreeNode)enumerator.Current);
				}
			}
			return count;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool IsValidIndex(int index)
		{
			return index >= 0 && index < base.Count;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public int IndexOf(pdTreeNode node)
		{
			return base.List.IndexOf(node);
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public virtual int IndexOfKey(string key)
		{
			if (!string.IsNullOrEmpty(key))
			{
				for (int i = 0; i <= base.Count - 1; i++)
				{
					if (this[i].Name == key)
					{
						return i;
					}
				}
			}
			return -1;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public new IEnumerator GetEnumerator()
		{
			object[] sourceArray = this.ToArray();
			return sourceArray.GetEnumerator();
		}
		public virtual pdTreeNode this[int index]
		{
			// An out-of-range index returns null instead of throwing.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				if (this.IsValidIndex(index))
				{
					return (pdTreeNode)base.List[index];
				}
				return null;
			}
			// Reads the current slot first, so an out-of-range index throws from List. Only a
			// non-null slot is replaced, and the grid rows stay as they are.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			set
			{
				if (base.List[index] != null)
				{
					base.List[index] = value;
				}
			}
		}
		public virtual pdTreeNode this[string key]
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				if (!string.IsNullOrEmpty(key))
				{
					return this.FindNodeByKey(this.ownerNode, key);
				}
				return null;
			}
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public pdTreeNode[] ToArray()
		{
			// Count - 1 + 1 is just Count, so an empty list yields a zero-length array.
			pdTreeNode[] array = new pdTreeNode[base.List.Count - 1 + 1];
			base.List.CopyTo(array, 0);
			return array;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private pdTreeNode FindNodeByKey(pdTreeNode parent, string key)
		{
			pdTreeNode result = null;
			IEnumerator enumerator = parent.ChildNodes.GetEnumerator();
			try
			{
				while (enumerator.MoveNext())
				{
					pdTreeNode child = (pdTreeNode)enumerator.Current;
					if (child.Name.ToLower() == key.ToLower())
					{
						result = child;
						break;
					}
					// Recursion ends on a node without children. A non-null result stops the whole
					// search, so the first match in depth-first order wins.
					result = this.FindNodeByKey(child, key);
					if (result != null)
					{
						break;
					}
				}
			}
			finally
			{
				IDisposable disposable = enumerator as IDisposable;
				if (disposable != null)
				{
					disposable.Dispose();
				}
			}
			return result;
		}
	}
}
