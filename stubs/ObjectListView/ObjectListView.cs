// Stand-in for ObjectListView (namespace BrightIdeasSoftware), which no registry serves here: a
// ListView that shows a list of model objects, one row per object and one column per aspect.
// Rows are rebuilt from the objects, columns sort by their values, editable cells are edited in
// place, and owner drawing goes through ItemRenderer.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class ObjectListView : ListView
    {
        private readonly List<object> mObjects = new List<object>();
        private readonly List<OLVColumn> mAllColumns = new List<OLVColumn>();
        private int mRowHeight = -1;
        private OLVColumn mSortColumn;
        private SortOrder mSortOrder = SortOrder.None;
        private IModelFilter mModelFilter;
        private bool mUseFiltering;
        private TextBox mEditor;
        private OLVListItem mEditItem;
        private int mEditSubItem;

        public event CellEditEventHandler CellEditStarting;
        public event CellEditEventHandler CellEditValidating;
        public event CellEditEventHandler CellEditFinished;
        public event BeforeSortingEventHandler BeforeSorting;
        /// <summary>Raised after AddObject has put an object in the list.</summary>
        public event EventHandler ItemAdded;

        public ObjectListView()
        {
            View = View.Details;
            FullRowSelect = true;
            EmptyListMsgFont = new Font("Tahoma", 14);
            DoubleBuffered = true;
        }

        /// <summary>Every column, shown or not.</summary>
        [Browsable(false)]
        public List<OLVColumn> AllColumns
        {
            get { return mAllColumns; }
        }

        public bool HeaderUsesThemes { get; set; }

        public bool HeaderWordWrap { get; set; }

        /// <summary>When true, the editor covers the whole cell.</summary>
        public bool CellEditUseWholeCell { get; set; }

        /// <summary>When true, a double click on an editable cell starts editing it.</summary>
        public bool CellEditActivation { get; set; }

        public string EmptyListMsg { get; set; }

        public Font EmptyListMsgFont { get; set; }

        /// <summary>Drawn over the list after its items.</summary>
        [Browsable(false)]
        public List<IOverlay> Overlays { get; } = new List<IOverlay>();

        /// <summary>Draws the rows when OwnerDraw is on.</summary>
        [Browsable(false)]
        public BaseRenderer ItemRenderer { get; set; }

        /// <summary>Height of a row; -1 keeps the list's own height.</summary>
        public int RowHeight
        {
            get { return mRowHeight > 0 ? mRowHeight : (Items.Count > 0 ? Items[0].Bounds.Height : Font.Height + 4); }
            set
            {
                mRowHeight = value;
                if (value > 0)
                {
                    // A list view's rows are as high as its small images.
                    ImageList heights = new ImageList();
                    heights.ImageSize = new Size(1, Math.Min(value, 256));
                    SmallImageList = heights;
                }
            }
        }

        /// <summary>The same as RowHeight.</summary>
        public int ItemHeight
        {
            get { return RowHeight; }
            set { RowHeight = value; }
        }

        /// <summary>The model objects, in the order shown.</summary>
        [Browsable(false)]
        public IList Objects
        {
            get { return mObjects.AsReadOnly(); }
        }

        /// <summary>While UseFiltering is on, only the objects it passes have rows; Objects keeps them all.</summary>
        [Browsable(false)]
        public IModelFilter ModelFilter
        {
            get { return mModelFilter; }
            set { mModelFilter = value; BuildList(); }
        }

        public bool UseFiltering
        {
            get { return mUseFiltering; }
            set { mUseFiltering = value; BuildList(); }
        }

        /// <summary>The object of the first selected row, or null; setting it selects its row only.</summary>
        [Browsable(false)]
        public object SelectedObject
        {
            get { return SelectedItems.Count > 0 ? ((OLVListItem)SelectedItems[0]).RowObject : null; }
            set
            {
                foreach (OLVListItem item in Items)
                    item.Selected = value != null && Equals(item.RowObject, value);
            }
        }

        [Browsable(false)]
        public IList SelectedObjects
        {
            get
            {
                ArrayList list = new ArrayList();
                foreach (OLVListItem item in SelectedItems)
                    list.Add(item.RowObject);
                return list;
            }
        }

        /// <summary>Adds a column with that title to the shown and all columns and returns it.</summary>
        public OLVColumn AddCol(bool isEditable, bool fillsFreeSpace, string text)
        {
            OLVColumn column = new OLVColumn();
            column.Text = text;
            column.IsEditable = isEditable;
            column.FillsFreeSpace = fillsFreeSpace;
            mAllColumns.Add(column);
            Columns.Add(column);
            ResizeFreeSpaceColumns();
            return column;
        }

        /// <summary>The visible columns: those of AllColumns marked visible, or every shown column for other views.</summary>
        public List<OLVColumn> GetFilteredColumns(View view)
        {
            List<OLVColumn> result = new List<OLVColumn>();
            foreach (OLVColumn column in mAllColumns)
            {
                if (view != View.Details || column.IsVisible)
                    result.Add(column);
            }
            return result;
        }

        /// <summary>Replaces the shown objects and rebuilds the rows.</summary>
        public void SetObjects(IEnumerable objects)
        {
            mObjects.Clear();
            if (objects != null)
            {
                foreach (object obj in objects)
                    mObjects.Add(obj);
            }
            SortObjects();
            BuildList();
        }

        public void AddObject(object obj)
        {
            mObjects.Add(obj);
            SortObjects();
            BuildList();
            ItemAdded?.Invoke(this, EventArgs.Empty);
        }

        public void RemoveObject(object obj)
        {
            if (mObjects.Remove(obj))
                BuildList();
        }

        /// <summary>Rebuilds the texts of the object's row.</summary>
        public void RefreshObject(object obj)
        {
            foreach (OLVListItem item in Items)
            {
                if (Equals(item.RowObject, obj))
                {
                    FillItem(item);
                    Invalidate(item.Bounds);
                }
            }
        }

        public new OLVListItem GetItemAt(int x, int y)
        {
            return base.GetItemAt(x, y) as OLVListItem;
        }

        private OLVColumn GetColumn(int index)
        {
            return index >= 0 && index < Columns.Count ? Columns[index] as OLVColumn : null;
        }

        private void FillItem(OLVListItem item)
        {
            item.SubItems.Clear();
            int count = Math.Max(1, Columns.Count);
            for (int i = 0; i < count; i++)
            {
                OLVColumn column = GetColumn(i);
                object value = column == null ? item.RowObject : column.GetValue(item.RowObject);
                string text = column == null ? Convert.ToString(value) : column.ValueToString(value);
                if (i == 0)
                {
                    item.Text = text;
                    // The first cell is the item itself; a sub item of our own type replaces it.
                    item.SubItems[0] = new OLVListSubItem(value, text);
                }
                else
                {
                    item.SubItems.Add(new OLVListSubItem(value, text));
                }
            }
        }

        private void BuildList()
        {
            object selected = SelectedObject;
            BeginUpdate();
            try
            {
                Items.Clear();
                foreach (object obj in mObjects)
                {
                    if (mUseFiltering && mModelFilter != null && !mModelFilter.Filter(obj))
                        continue;
                    OLVListItem item = new OLVListItem(obj);
                    FillItem(item);
                    Items.Add(item);
                }
            }
            finally
            {
                EndUpdate();
            }
            if (selected != null)
                SelectedObject = selected;
            Invalidate();
        }

        private void SortObjects()
        {
            if (mSortColumn == null || mSortOrder == SortOrder.None)
                return;
            OLVColumn column = mSortColumn;
            int sign = mSortOrder == SortOrder.Descending ? -1 : 1;
            mObjects.Sort((a, b) => sign * Comparer.Default.Compare(column.GetValue(a) as IComparable == null ? column.GetStringValue(a) : column.GetValue(a),
                column.GetValue(b) as IComparable == null ? column.GetStringValue(b) : column.GetValue(b)));
        }

        /// <summary>Sorts by the column, raising BeforeSorting first.</summary>
        public void Sort(OLVColumn column, SortOrder order)
        {
            BeforeSortingEventArgs args = new BeforeSortingEventArgs(column, order);
            BeforeSorting?.Invoke(this, args);
            if (args.Canceled)
                return;
            mSortColumn = args.ColumnToSort;
            mSortOrder = args.SortOrder;
            SortObjects();
            BuildList();
        }

        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            base.OnColumnClick(e);
            if (HeaderStyle != ColumnHeaderStyle.Clickable)
                return;
            OLVColumn column = GetColumn(e.Column);
            if (column == null)
                return;
            SortOrder order = column == mSortColumn && mSortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
            Sort(column, order);
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            ResizeFreeSpaceColumns();
        }

        /// <summary>Gives the list the height (when it is not docked and height is given), then fits the
        /// columns that fill the free space to the list's width.</summary>
        public void AdjustSize(int height = -1)
        {
            if (height >= 0 && Dock == DockStyle.None)
                Height = height;
            ResizeFreeSpaceColumns();
        }

        private void ResizeFreeSpaceColumns()
        {
            int fixedWidth = 0;
            int free = 0;
            foreach (ColumnHeader header in Columns)
            {
                OLVColumn column = header as OLVColumn;
                if (column != null && column.FillsFreeSpace)
                    free++;
                else
                    fixedWidth += header.Width;
            }
            if (free == 0)
                return;
            int width = Math.Max(20, (ClientSize.Width - fixedWidth) / free);
            foreach (ColumnHeader header in Columns)
            {
                OLVColumn column = header as OLVColumn;
                if (column != null && column.FillsFreeSpace && column.Width != width)
                    column.Width = width;
            }
        }

        protected override void OnDrawColumnHeader(DrawListViewColumnHeaderEventArgs e)
        {
            e.DrawDefault = true;
            base.OnDrawColumnHeader(e);
        }

        protected override void OnDrawItem(DrawListViewItemEventArgs e)
        {
            base.OnDrawItem(e);
            OLVListItem item = e.Item as OLVListItem;
            if (ItemRenderer != null)
            {
                ItemRenderer.ListView = this;
                e.DrawDefault = !ItemRenderer.RenderItem(e, e.Graphics, e.Bounds, item == null ? null : item.RowObject);
                return;
            }
            e.DrawDefault = true;
        }

        protected override void OnDrawSubItem(DrawListViewSubItemEventArgs e)
        {
            base.OnDrawSubItem(e);
            // Rows drawn by the renderer were drawn whole in OnDrawItem.
            e.DrawDefault = ItemRenderer == null;
        }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            const int WM_PAINT = 0x000F;
            if (m.Msg == WM_PAINT && IsHandleCreated)
            {
                using (Graphics g = CreateGraphics())
                {
                    DrawOverlays(g);
                }
            }
        }

        /// <summary>The empty-list message when there are no rows, then the overlays.</summary>
        private void DrawOverlays(Graphics g)
        {
            Rectangle r = ClientRectangle;
            if (Items.Count == 0 && !string.IsNullOrEmpty(EmptyListMsg))
            {
                TextRenderer.DrawText(g, EmptyListMsg, EmptyListMsgFont ?? Font, r, SystemColors.GrayText,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
            }
            foreach (IOverlay overlay in Overlays)
                overlay.Draw(this, g, r);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (!CellEditActivation)
                return;
            ListViewHitTestInfo hit = HitTest(e.Location);
            OLVListItem item = hit.Item as OLVListItem;
            if (item == null || hit.SubItem == null)
                return;
            StartCellEdit(item, item.SubItems.IndexOf(hit.SubItem));
        }

        /// <summary>Opens an editor over the cell when its column is editable.</summary>
        public void StartCellEdit(OLVListItem item, int subItemIndex)
        {
            OLVColumn column = GetColumn(subItemIndex);
            if (column == null || !column.IsEditable || item == null)
                return;
            FinishCellEdit(false);
            Rectangle cell = item.SubItems[subItemIndex].Bounds;
            if (subItemIndex == 0 && Columns.Count > 1)
                cell.Width = Columns[0].Width;
            if (!CellEditUseWholeCell)
                cell.Height = Math.Min(cell.Height, Font.Height + 6);
            TextBox editor = new TextBox();
            editor.Text = item.SubItems[subItemIndex].Text;
            CellEditEventArgs args = new CellEditEventArgs(column, editor, cell, item, subItemIndex);
            if (ItemRenderer != null)
            {
                using (Graphics g = CreateGraphics())
                {
                    args.Control.Bounds = ItemRenderer.GetEditRectangle(g, cell, item, subItemIndex, editor.PreferredSize);
                }
            }
            else
            {
                args.Control.Bounds = cell;
            }
            CellEditStarting?.Invoke(this, args);
            if (args.Cancel)
                return;
            mEditor = args.Control as TextBox ?? editor;
            mEditItem = item;
            mEditSubItem = subItemIndex;
            mEditor.KeyDown += Editor_KeyDown;
            mEditor.LostFocus += Editor_LostFocus;
            Controls.Add(mEditor);
            mEditor.Focus();
            mEditor.SelectAll();
        }

        private void Editor_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
                FinishCellEdit(false);
            else if (e.KeyCode == Keys.Escape)
                FinishCellEdit(true);
        }

        private void Editor_LostFocus(object sender, EventArgs e)
        {
            FinishCellEdit(false);
        }

        /// <summary>Ends the edit: the value is validated, written to the object's aspect and shown.</summary>
        public void FinishCellEdit(bool cancel)
        {
            if (mEditor == null)
                return;
            TextBox editor = mEditor;
            OLVListItem item = mEditItem;
            int index = mEditSubItem;
            mEditor = null;
            mEditItem = null;
            editor.KeyDown -= Editor_KeyDown;
            editor.LostFocus -= Editor_LostFocus;
            OLVColumn column = GetColumn(index);
            CellEditEventArgs args = new CellEditEventArgs(column, editor, editor.Bounds, item, index);
            args.NewValue = editor.Text;
            args.Cancel = cancel;
            if (!cancel)
                CellEditValidating?.Invoke(this, args);
            if (!args.Cancel && column != null && !string.IsNullOrEmpty(column.AspectName) && item.RowObject != null)
            {
                var property = item.RowObject.GetType().GetProperty(column.AspectName);
                if (property != null && property.CanWrite)
                {
                    try
                    {
                        property.SetValue(item.RowObject, Convert.ChangeType(args.NewValue, property.PropertyType), null);
                    }
                    catch (Exception)
                    {
                        args.Cancel = true;
                    }
                }
            }
            CellEditFinished?.Invoke(this, args);
            Controls.Remove(editor);
            editor.Dispose();
            if (!args.Cancel && item != null)
                RefreshObject(item.RowObject);
        }
    }
}
