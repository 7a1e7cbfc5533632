/*
 * Keeps the ordered child list of one tbTreeNode and stamps that owner as Parent on every node it
 * inserts or stores through the indexer. The many Add overloads form a chain: the key-only forms
 * pass index -1, the indexed forms create a node with its Name and Text, insert it through
 * InsertNode, then set any extra properties on the node after it is already in the list. Lookups
 * by key scan linearly for the first matching Name. Enumeration walks a snapshot array, so the
 * live list can change during a foreach without affecting the loop. A set of internal static
 * helpers each cast an object argument to a known type and perform a single read, write or list
 * operation.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.Components
{
	[ToolboxItem(false)]
	public class tbTreeNodeCollection: System.Collections.CollectionBase
	{
		#region " Private Members "
		
		/// <summary>
		/// The node given to the constructor. It is written into Parent of each inserted or
		/// assigned node; it is not checked, so a null owner leaves attached nodes with a null
		/// Parent.
		/// </summary>
		private tbTreeNode _Owner;
		#endregion

		#region " Public Methods "
		
		/// <summary>
		/// A null array is ignored. Each element goes through the virtual Add, so a subclass
		/// override of Add also applies to bulk adds, and nodes keep the array's order at the end
		/// of the list.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void AddRange(tbTreeNode[] nodes)
		{
			if (nodes == null)
			{
				return;
			}
			foreach (tbTreeNode node in nodes)
			{
				this.Add(node);
			}
		}
		

		/// <summary>
		/// Internal, so only code in this assembly can create a collection and bind it to its
		/// owner.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal tbTreeNodeCollection(tbTreeNode owner)
		{
			this._Owner = owner;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual tbTreeNode Add(tbTreeNode node)
		{
			// Appends by way of AddNode, which is InsertNode with the -1 append marker.
			return this.AddNode(node);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text)
		{
			// The -1 index makes every key-based overload append at the end instead of inserting.
			return this.Add(-1, key, text); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Color foreColor)
		{
			return this.Add(-1, key, text, foreColor); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Color foreColor, bool isLabel)
		{
			return this.Add(-1, key, text, foreColor, isLabel); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Color foreColor, bool isLabel, bool showPlusMinus)
		{
			return this.Add(-1, key, text, foreColor, isLabel, showPlusMinus); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, bool isLabel)
		{
			return this.Add(-1, key, text, isLabel); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, bool isLabel,bool showPlusMinus)
		{
			return this.Add(-1, key, text, isLabel, showPlusMinus); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, bool isLabel, bool showPlusMinus, Image nodeIcon)
		{
			return this.Add(-1, key, text, isLabel, showPlusMinus, nodeIcon); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Image nodeIcon)
		{
			return this.Add(-1, key, text, nodeIcon); 
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Image nodeIcon, string NodeCountNumber)
		{
			return this.Add(-1, key, text, nodeIcon, NodeCountNumber); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, Image nodeIcon, string nodeCountNumber, object tag)
		{
			return this.Add(-1, key, text, nodeIcon, nodeCountNumber, tag); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(string key, string text, bool showPlusMinus, Image nodeIcon)
		{
			return this.Add(-1, key, text, showPlusMinus, nodeIcon); 
		}

		/// <summary>
		/// Index -1 appends; any other value inserts before the current element at that position.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual tbTreeNode Add(int index, tbTreeNode node)
		{
			return this.InsertNode(node, index);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text)
		{
			// The node is built here and named through ApplyKey before insertion, so Name is
			// already set when the node enters the list.
			tbTreeNode node = new tbTreeNode();
			node.Text = text;
			return this.Add(index, this.ApplyKey(node, key)); 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Color foreColor)
		{
			// Each richer overload reuses the next simpler one and then sets one more property on
			// the returned node. For example Add("k", "t", Color.Red, true) goes to Add(-1, "k",
			// "t", Color.Red, true), then Add(-1, "k", "t", Color.Red), then Add(-1, "k", "t"),
			// which appends the node before ForeColor and then IsLabel are set.
			tbTreeNode node = this.Add(index, key, text);
			node.ForeColor = foreColor;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Color foreColor, bool isLabel)
		{
			tbTreeNode node = this.Add(index, key, text, foreColor);
			node.IsLabel = isLabel;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Color foreColor, bool isLabel, bool showPlusMinus)
		{
			tbTreeNode node = this.Add(index, key, text, foreColor, isLabel);
			node.ShowPlusMinus = showPlusMinus;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, bool isLabel)
		{
			tbTreeNode node = this.Add(index, key, text);
			node.IsLabel = isLabel;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, bool isLabel,bool showPlusMinus)
		{
			tbTreeNode node = this.Add(index, key, text, isLabel);
			node.ShowPlusMinus = showPlusMinus;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, bool isLabel, bool showPlusMinus, Image nodeIcon)
		{
			tbTreeNode node = this.Add(index, key, text, isLabel, showPlusMinus);
			node.NodeIcon = nodeIcon;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Image nodeIcon)
		{
			tbTreeNode node = this.Add(index, key, text);
			node.NodeIcon = nodeIcon;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Image nodeIcon, string NodeCountNumber)
		{
			// Same chain pattern: icon first through the four-argument overload, then the count
			// text.
			tbTreeNode node = this.Add(index, key, text, nodeIcon);
			node.NodeCountNumber = NodeCountNumber;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, Image nodeIcon, string nodeCountNumber, object tag)
		{
			tbTreeNode node = this.Add(index, key, text, nodeIcon, nodeCountNumber);
			node.Tag = tag;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode Add(int index, string key, string text, bool showPlusMinus, Image nodeIcon)
		{
			// Reuses the icon overload rather than the showPlusMinus chain, so IsLabel keeps
			// whatever default the node has.
			tbTreeNode node = this.Add(index, key, text, nodeIcon);
			node.ShowPlusMinus = showPlusMinus;
			return node; 
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void Clear()
		{
			// Empties the list through CollectionBase; no per-node work is done here.
			base.Clear();
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool Contains(tbTreeNode node)
		{
			return this.List.Contains(node);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Remove(tbTreeNode node)
		{
			// A node that is not in the collection gives IndexOf -1, which RemoveNodeAt rejects,
			// so removing an absent node does nothing.
			this.RemoveNode(node);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		public int IndexOf(tbTreeNode node)
		{
			return this.List.IndexOf(node);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual int IndexOfKey(string key)
		{
			// Linear scan that returns the first match using string equality, which is
			// case-sensitive. With names "a", "b", "a", the key "a" gives 0. A null key matches a
			// node whose Name is null.
			for (int i = 0; i < this.List.Count; i++)
			{
				tbTreeNode node = this[i];
				if (node != null && node.Name == key)
				{
					return i;
				}
			}
			return -1;
		}

		#endregion

		#region " Public Properties "
		
		[System.Runtime.CompilerServices.IndexerName("Item")]
		public virtual tbTreeNode this[int index]
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
                return (tbTreeNode)this.List[index];
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			set
			{
				// The stored node gets this collection's owner as Parent before it replaces the
				// element at index.
				this.List[index] = this.AttachNode(value);
			}
		}

		[System.Runtime.CompilerServices.IndexerName("Item")]
		public virtual tbTreeNode this[string key]
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				// A missing key yields null instead of an exception; there is no setter by key.
				int index = this.IndexOfKey(key);
				if (index < 0)
				{
					return null;
				}
				return this[index];
			}
		}
		#endregion
		#region " Private Methods "
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void RemoveNode(tbTreeNode node)
		{
			this.RemoveNodeAt(this.IndexOf(node));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool RemoveNodeAt(int index)
		{
			if (index < 0 || index >= this.List.Count)
			{
				// Out-of-range indexes, including -1 from a failed IndexOf, report false instead
				// of throwing.
				return false;
			}
			this.List.RemoveAt(index);
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public tbTreeNode[] ToArray()
		{
			// Shallow snapshot sized to the current count; the array can be modified without
			// changing the collection.
			tbTreeNode[] nodes = new tbTreeNode[this.InnerList.Count];
			this.InnerList.CopyTo(nodes);
			return nodes;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private tbTreeNode AddNode(tbTreeNode node)
		{
			return this.InsertNode(node, -1);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public IEnumerator GetEnumerator()
		{
			// The enumerator works over the array copy, so adding or removing nodes while
			// iterating leaves the loop unaffected.
			return new TreeNodeEnumerator(this.ToArray(), this.List.Count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private tbTreeNode InsertNode(tbTreeNode node, int index)
		{
			// Parent is assigned before the node enters the list, so any handler that runs during
			// insertion sees the owner already set.
			this.AttachNode(node);
			if (index == -1)
			{
				this.List.Add(node);
			}
			else
			{
				this.List.Insert(index, node);
			}

			// The result is found again by IndexOf, which uses equality and returns the first
			// occurrence; if the same node appears twice, the earlier entry is the one returned.
			int position = this.IndexOf(node);
			return this[position];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private tbTreeNode AttachNode(tbTreeNode node)
		{
			// Null is passed through unchanged so the indexer setter can still store it.
			if (node != null)
			{
				node.Parent = this._Owner;
			}
			return node;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private tbTreeNode ApplyKey(tbTreeNode node, string key)
		{
			// The key becomes Name, the field IndexOfKey and the string indexer compare against.
			node.Name = key;
			return node;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearNodes(object a)
		{
			((tbTreeNode)a).Nodes.Clear();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool CheckWindowColor()
		{
			return tbTreeNodeCollection.IsWindowKnownColor();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsWindowKnownColor()
		{
			return SystemColors.Window.IsKnownColor;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color GetWindowColor()
		{
			return SystemColors.Window;
		}

		/// <summary>
		/// Each static helper below casts its object arguments to the type it works on, so a wrong
		/// type throws InvalidCastException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ValidateChildNode(object a, object b)
		{
			((tbTreeNode)a).ValidateNode((tbTreeNode)b);
		}

		/// <summary>
		/// Clears the first list and refills it from the second collection in that collection's
		/// order.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReplaceItems(object a, object b)
		{
			((System.Collections.ArrayList)a).Clear();
			((System.Collections.ArrayList)a).AddRange((System.Collections.ICollection)b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsIndexSet(int a)
		{
			return a != -1;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetList(object a)
		{
			return ((tbTreeNodeCollection)a).List;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetCount(object a)
		{
			return ((System.Collections.ICollection)a).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CloneList(object a)
		{
			// ArrayList.Clone makes a shallow copy: a new list holding the same element
			// references.
			return ((System.Collections.ArrayList)a).Clone();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateNodeArray(int a)
		{
			return new tbTreeNode[a];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Rectangle GetBounds(object a)
		{
			return ((Control)a).Bounds;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlCount(object a)
		{
			return ((Control.ControlCollection)a).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsPlusMinusHidden(object a)
		{
			return !((tbTreeNode)a).ShowPlusMinus;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsColorEmpty(object a)
		{
			return ((Color)a).IsEmpty;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color GetForeColor(object a)
		{
			return ((tbTreeNode)a).ForeColor;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetForeColor(object a, Color value)
		{
			((tbTreeNode)a).ForeColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlBackColor(object a, Color value)
		{
			((Control)a).BackColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlForeColor(object a, Color value)
		{
			((Control)a).ForeColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetTreeView(object a)
		{
			return ((tbTreeNode)a).TreeView;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetParent(object a, object b)
		{
			((tbTreeNode)a).Parent = (tbTreeNode)b;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetItemCount(object a)
		{
			return ((System.Collections.ICollection)a).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlWidth(object a, int value)
		{
			((Control)a).Width = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double ReturnValue(double a)
		{
			return a;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InvalidateControl(object a, int b)
		{
			((System.Windows.Forms.Control)a).Invalidate(b != 0);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetNodes(object a)
		{
			return ((tbTreeNode)a).Nodes;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetNodeList(object a)
		{
			return ((tbTreeNodeCollection)a).List;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetListCount(object a)
		{
			return ((System.Collections.ICollection)a).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetItemAt(object a, int index)
		{
			return ((System.Collections.IList)a)[index];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int SearchItem(object a, object b, bool c)
		{
			// ArrayList.BinarySearch needs the list sorted by the default comparer. It returns the
			// index when the item is found, or the bitwise complement of the insertion point,
			// which is negative, when it is not.
			return ((ArrayList)a).BinarySearch(b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CopyList(object a)
		{
			return ((ArrayList)a).Clone();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RaiseClear(object a)
		{
			((tbTreeNodeCollection)a).OnClear();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RaiseClearComplete(object a)
		{
			((tbTreeNodeCollection)a).OnClearComplete();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsAccepted(object a, object b)
		{
			// Returns true for every pair of arguments.
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int AddItem(object a, object b)
		{
			// IList.Add returns the position at which the item was stored.
			return ((IList)a).Add(b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetInnerCount(object a)
		{
			return ((tbTreeNodeCollection)a).InnerList.Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int FindItem(object a, object b, bool c)
		{
			return ((ArrayList)a).BinarySearch(b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetListItem(object a, int b)
		{
			return ((IList)a)[b];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RaiseInsertComplete(object a, int b, object c)
		{
			((tbTreeNodeCollection)a).OnInsertComplete(b, c);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetItemList(object a)
		{
			return ((tbTreeNodeCollection)a).List;
		}
		#endregion
	}

	/// <summary>
	/// Forward-only enumerator over a fixed array, bounded by the count given at creation.
	/// </summary>
	internal class TreeNodeEnumerator : IEnumerator
	{
		private object[] _Items;

		private int _Count;

		/// <summary>
		/// Starts at -1 so the first MoveNext lands on element 0.
		/// </summary>
		private int _Position;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public TreeNodeEnumerator(object[] items, int count)
		{
			this._Items = items;
			this._Count = count;
			this.Reset();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool MoveNext()
		{
			// Pre-increments and then compares. With count 3, calls return true at positions 0, 1
			// and 2 and false at 3. Further calls keep incrementing and keep returning false.
			return ++this._Position < this._Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Reset()
		{
			this._Position = -1;
		}

		public object Current
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// No bounds check beyond the array's own: reading before the first MoveNext
				// (position -1) or past the end throws IndexOutOfRangeException.
				return this._Items[this._Position];
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void FormatZero()
		{
			// The converted string is discarded, so the call has no lasting effect.
			Convert.ToString(0);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool Is32BitProcess()
		{
			// Pointer size is 4 bytes in a 32-bit process and 8 in a 64-bit one, which is what
			// these two checks compare against.
			return IntPtr.Size == 4;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool Is64BitProcess()
		{
			return IntPtr.Size == 8;
		}
	}
}
