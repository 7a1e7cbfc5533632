#pragma warning disable 1591
namespace quameVik.CoreModule
{

    /// <summary>
    /// Collection of skTreeNode. Used by skTreeNode for the ChildNodes.
    /// </summary>
    [global::System.ComponentModel.ToolboxItem(false)]
    public class skTreeNodeCollection : global::System.Collections.CollectionBase
    {

        #region Constructor

        /// <summary>
        /// The node whose children this collection holds. Every added node is parented to it and
        /// placed in its tree view's controls.
        /// </summary>
        private skTreeNode _mOwner;

        /// <summary>
        /// Create collection of skTreeNode, used by skTreeNode for the ChildNodes
        /// </summary>
        /// <param name="owner"></param>
        public skTreeNodeCollection(skTreeNode owner)
        {

            // Save owner
            _mOwner = owner;

        }

        #endregion

        #region Methods

        public virtual skTreeNode Add(skTreeNode node)
        {
            return _MAdd(node);
        }

        public skTreeNode Add(string key, string text)
        {
            return _MAdd(new skTreeNode(key, text));
        }

        public skTreeNode Add(string key, string text, global::System.Drawing.Color foreColor)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, false, false));
        }

        public skTreeNode Add(string key, string text, global::System.Drawing.Color foreColor, bool isLabel)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, isLabel, false));
        }

        public skTreeNode Add(string key, string text, global::System.Drawing.Color foreColor, bool isLabel, bool showPlusMinus)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, isLabel, showPlusMinus));
        }

        public skTreeNode Add(string key, string text, bool isLabel)
        {
            return _MAdd(new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, false));
        }

        public skTreeNode Add(string key, string text, bool isLabel, bool showPlusMinus)
        {
            return _MAdd(new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, showPlusMinus));
        }

        public skTreeNode Add(string key, string text, bool isLabel, bool showPlusMinus, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, showPlusMinus);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n);
        }

        public skTreeNode Add(string key, string text, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n);
        }
        public skTreeNode Add(string key, string text, global::System.Drawing.Image nodeIcon, string NodeCountNumber)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skBadgeNumberString = NodeCountNumber;
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n);
        }
        public skTreeNode Add(string key, string text, global::System.Drawing.Image nodeIcon, string NodeCountNumber, object tag)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skBadgeNumberString = NodeCountNumber;
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            n.Tag = tag;
            return _MAdd(n);
        }

        public skTreeNode Add(string key, string text, bool showPlusMinus, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, showPlusMinus);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n);
        }

        public virtual skTreeNode Add(int index, skTreeNode node)
        {
            return _MAdd(node, index);
        }

        public skTreeNode Add(int index, string key, string text)
        {
            return _MAdd(new skTreeNode(key, text), index);
        }

        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Color foreColor)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, false, false), index);
        }

        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Color foreColor, bool isLabel)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, isLabel, false), index);
        }

        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Color foreColor, bool isLabel, bool showPlusMinus)
        {
            return _MAdd(new skTreeNode(key, text, foreColor, isLabel, showPlusMinus), index);
        }

        public skTreeNode Add(int index, string key, string text, bool isLabel)
        {
            return _MAdd(new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, false), index);
        }

        public skTreeNode Add(int index, string key, string text, bool isLabel, bool showPlusMinus)
        {
            return _MAdd(new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, showPlusMinus), index);
        }

        public skTreeNode Add(int index, string key, string text, bool isLabel, bool showPlusMinus, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, isLabel, showPlusMinus);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n, index);
        }

        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n, index);
        }
        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Image nodeIcon, string NodeCountNumber)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skBadgeNumberString = NodeCountNumber;
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n, index);
        }
        public skTreeNode Add(int index, string key, string text, global::System.Drawing.Image nodeIcon, string nodeCountNumber, object tag)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, false);
            n.skBadgeNumberString = nodeCountNumber;
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            n.Tag = tag;
            return _MAdd(n, index);
        }

        public skTreeNode Add(int index, string key, string text, bool showPlusMinus, global::System.Drawing.Image nodeIcon)
        {
            skTreeNode n = new skTreeNode(key, text, global::System.Drawing.Color.Black, false, showPlusMinus);
            n.skIcon = nodeIcon;
            n.skIconState = skImageState.OneState;
            return _MAdd(n, index);
        }

        /// <summary>
        /// Add new item to collection, called by the other add methods
        /// </summary>
        /// <param name="node">skTreeNode to add to collection</param>
        /// <returns>skTreeNode added to collection</returns>
        private skTreeNode _MAdd(skTreeNode node)
        {
            // An index of -1 means append at the end of the children.
            return _MAdd(node, -1);
        }
        private skTreeNode _MAdd(skTreeNode node, int index)
        {
            if ((node == null))
            {
                throw new global::System.ArgumentNullException("node");
            }

            //check for existing node in collection, return exisitng node instead of adding node new node
            if (node.Name!=null && node.Name.Length > 0 && _mOwner.TreeView.Controls.ContainsKey(node.Name))
            {
                // A control with the same non-empty Name already in the tree view is returned in
                // place of the node passed in, and stays where it is.
                return (skTreeNode) _mOwner.TreeView.Controls[node.Name];
            }

            // Determine height of the node
            int intHeight = default(int);
            // For height, a positive CustomHeight wins, then the tree view's ItemHeight for normal
            // nodes, then LabelHeight for labels.
            if ((node.CustomHeight > 0))
            {
                intHeight = node.CustomHeight;
            }
            else if (!node.IsLabel)
            {
                intHeight = _mOwner.TreeView.ItemHeight;
            }
            else
            {
                intHeight = _mOwner.TreeView.LabelHeight;
            }

            //attempting to fix issue where the treenode hasnt been added to the collection,
            //but a call to say which treeview or owner is done, resulting in a null reference exception.
            node.mParent = _mOwner;
            // Parent and tree view are set before Size, Visible and Controls.Add. Anything those
            // trigger that reads the node's owner or tree view then finds them set.
            node.mTreeView = _mOwner.TreeView;

            // Setup node
            node.Size = new global::System.Drawing.Size(
                _mOwner.TreeView.ClientRectangle.Width - global::System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - node.Margin.Horizontal,
                intHeight
            );
            // The width leaves room for the vertical scroll bar and the node's horizontal margin.
            // For example, a client width of 300, a scroll bar of 17 and a margin total of 6 give
            // 277.
            node.Visible = true;

            // If the node's owner has been rendered, render node as well
            if ((_mOwner.TreeView.Visible))
            {
                // Once the tree view is visible, a new node shows only if its parent is visible
                // and expanded. Children of collapsed nodes therefore stay hidden.
                node.Visible = (_mOwner.Visible && _mOwner.IsExpanded);
            }

            // Add to controls
            _mOwner.TreeView.Controls.Add(node);

            // Set position of the control, so that it is above it's parent
            int intParentIndex = _mOwner.TreeView.Controls.GetChildIndex(_mOwner, false);
            int intChildIndex = _mOwner.TreeView.Controls.GetChildIndex(node, false);
            // Repositioning happens only when the parent itself is among the tree view's controls.
            // It is skipped when appending and the node already sits exactly ChildNodes.Count
            // places below its parent, since that is already the right spot.
            if ((intParentIndex > -1))
            {
                //If the children are not being inserted into a certain index, insert them at the
                //end of the parent's children and all of their children's children.
                //Inserting them at an index which is greater than the number of child controls
                //the parent has doesn't do what we want. (The nodes would end up at the wrong
                //spot in the given tree).
                if (index > -1 || (intChildIndex - intParentIndex) != _mOwner.ChildNodes.Count)
                {
                    // ChildNodes.Count here does not yet include the new node, because the list is
                    // updated only after positioning.
                    int newIndex;
                    if ((_mOwner.ChildNodes.Count > 0))
                    {
                        // The indexer returns null for an index outside 0..Count-1, including the
                        // -1 used for appending. So a null result here means "put it at the end"
                        // rather than an error.
                        skTreeNode relative = _mOwner.ChildNodes[index];
                        //If the parent has children and is being inserted at a valid index,
                        //We insert the child in front of (Above) the node at that index.
                        if (relative != null)
                        {
                            // Subtracting one here and adding one below gives the relative's own
                            // control index. The new node takes that slot and the relative moves
                            // down, so the node shows above it.
                            newIndex = _mOwner.TreeView.Controls.GetChildIndex(relative, false) - 1;
                            //If we are trying to insert it at an index outside the
                            //parent's available children, then we want to put it at the end
                            //of the parent's children and their children.

                        }
                        else
                        {
                            // When appending, the new node must go below the parent's whole
                            // visible subtree and not just below the last direct child.
                            relative = _mOwner.ChildNodes[_mOwner.ChildNodes.Count - 1];
                            // Walk down through each last child to the deepest last descendant.
                            // For example, with parent at 2, last child at 5 and its last
                            // grandchild at 7, the node ends up at 8.
                            while ((relative.ChildNodes.Count > 0))
                            {
                                relative = relative.ChildNodes[relative.ChildNodes.Count - 1];
                            }
                            // Here newIndex is the descendant's own index; adding one below places
                            // the node just after it.
                            newIndex = _mOwner.TreeView.Controls.GetChildIndex(relative, false);
                        }
                    }
                    else
                    {
                        //If the parent doesn't have children, then we want to put this child
                        //just under the parent in the treeview.
                        newIndex = intParentIndex;
                    }
                    //We put the child under the node that needs to be one above it
                    //(because otherwise it pops it ABOVE that node, which is also what we don't want)
                    //Because of a weird Windows bug, it doesn't set it occasionally...
                    //The do makes sure it gets it until it doesn't fail anymore.
                    newIndex = newIndex + 1;
                    // SetChildIndex is repeated until GetChildIndex reports the requested
                    // position. The loop has no other exit.
                    do
                    {
                        _mOwner.TreeView.Controls.SetChildIndex(node, newIndex);
                    } while ((_mOwner.TreeView.Controls.GetChildIndex(node) != newIndex));
                }
            }

            // Add to child nodes
            if (index > -1 && index <= List.Count)
            {
                // The node enters the list only after the controls are placed. That keeps every
                // count and index lookup above based on the existing children.
                List.Insert(index, node);
            }
            else
            {
                List.Add(node);
            }

            // Return node
            return node;
        }

        /// <summary>
        /// Add collection of skTreeNode to collection
        /// </summary>
        /// <param name="nodes"></param>
        public virtual void AddRange(skTreeNode[] nodes)
        {
            if ((nodes == null))
            {
                throw new global::System.ArgumentNullException("nodes");
            }

            foreach (skTreeNode n in nodes)
            {
                _MAdd(n);
            }
        }

        public virtual void Clear()
        {
            // First remove all nodes from controls
            foreach (skTreeNode n in _mOwner.ChildNodes)
            {
                // Each child is first taken out of the controls through its own Remove, then the
                // list is emptied in one step.
                n.Remove();
                
            }

            // Then clear collection
            List.Clear();
        }

        public bool Contains(skTreeNode node)
        {
            return List.Contains(node);            
        }

        /// <summary>
        /// Remove a node from the node from the collection and from controls
        /// </summary>
        /// <param name="node">skTreeNode as value to remove</param>
        /// <remarks></remarks>
        public void Remove(skTreeNode node)
        {
            // First remove from controls
            node.Remove();
            // The list entry is removed only if present, so removing a node that is not a child
            // just calls its Remove.
            if (List.Contains(node))
            {
                List.Remove(node);
            }
        }

        /// <summary>
        /// Removes only the list entry and leaves the controls untouched.
        /// </summary>
        internal void _RemoveSilent(skTreeNode node)
        {
            if ((List.Contains(node)))
            {
                List.Remove(node);
            }
        }

        private bool _MIsValidIndex(int index)
        {
            // Valid indexes are 0 through Count-1.
            return ((index >= 0)
                        && (index < base.Count));
        }

        public int IndexOf(skTreeNode node)
        {
            return List.IndexOf(node);
        }

        public virtual int IndexOfKey(string key)
        {
            // A null or empty key always yields -1. The match is exact and case-sensitive, and
            // covers direct children only.
            if (!(string.IsNullOrEmpty(key)))
            {
                for (int index = 0; index <= base.Count - 1; index++)
                {
                    if ((this[index].Name == key))
                    {
                        return index;
                    }
                }
            }
            return -1;
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            // The enumerator walks a copied array, so adding or removing children during a foreach
            // does not affect the loop.
            return new skTreeNodeEnumerator(ToArray(), List.Count);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Get or set item by index
        /// </summary>
        /// <param name="index">Integer - zero based index</param>
        /// <returns>skTreeNode</returns>
        public virtual skTreeNode this[int index]
        {
            get
            {
                if ((_MIsValidIndex(index)))
                {
                    return (skTreeNode)List[index];
                }
                else
                {
                    // Out-of-range reads return null instead of throwing; the insert logic above
                    // depends on this.
                    return null;
                }
            }
            set
            {
                // The setter only replaces an existing slot. The underlying list indexer throws
                // for an index outside the list.
                if (List[index] != null)
                {
                    List[index] = value;
                }

            }
        }

        /// <summary>
        /// Get item by its key
        /// </summary>
        /// <param name="key">String - key to get item</param>
        /// <returns>skTreeNode</returns>
        public virtual skTreeNode this[string key]
        {
            get
            {
                // Lookup by null or empty string is not valid
                if ((!string.IsNullOrEmpty(key)))
                {
                    // Unlike IndexOfKey, this lookup searches all descendants depth-first and
                    // ignores case.
                    return _MFind(_mOwner, key);
                }
                else
                {
                    return null;
                }
            }
        }

        public skTreeNode[] ToArray()
        {
            // The array length equals Count, so an empty collection yields an empty array.
            skTreeNode[] _a = new skTreeNode[List.Count - 1 + 1];
            List.CopyTo(_a, 0);
            return _a;
        }

        private skTreeNode _MFind(skTreeNode owner, string key)
        {
            skTreeNode foundNode = null;
            foreach (skTreeNode n in owner.ChildNodes)
            {
                // Compare by name (lower case)
                if ((n.Name.ToLower()==key.ToLower()))
                {
                    foundNode = n;
                    break;
                }

                // Scan child nodes
                foundNode = _MFind(n, key);
                if ((foundNode != null))
                {
                    break;
                }
            }
            return foundNode;
        }

        #endregion

    }
}
#pragma warning restore 1591
