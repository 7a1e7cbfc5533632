/*
 * Extends the WinForms DataGridView into a read-only, full-row-select table that can group rows
 * under header rows, paint its own background and a no-data button, and apply its own mouse,
 * keyboard and sort behaviour. Group header rows are skTableRow objects kept by key in mDictGroup.
 * Each item row points to its header through Group and is listed in the header's Items, and
 * AddGroup, AddGroupItem and RemoveGroupItem keep both sides and the grid in step. Mouse handling
 * runs in a fixed order: OnMouseDown records the modifier keys and press point before the base
 * grid raises OnCellMouseDown, which reads them, and OnMouseUp, OnMouseLeave and OnDragDrop clear
 * them. Moves of the current cell go through ChangeCurrentCell, which sets
 * mIsOnCurrentCellChanging; row removals and sorts requested meanwhile are queued and later run by
 * ApplyPendingRowChanges. A check-box first column is kept in step with row selection and drives a
 * select-all flag on its header.
 */
#region

using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using quameVik.Device;

#endregion

namespace quameVik.CoreModule
{
    /// <summary>
    /// Treats every row as an skTableRow: RowTemplate is set to one, and several loops cast each
    /// row in Rows to skTableRow.
    /// </summary>
    public class skTableView : DataGridView
    {
        /// <summary>
        ///     单击一个单元格触发事件
        /// </summary>
        public event EventHandler<skTableViewArgs> CellClick;

        /// <summary>
        ///     双击一个单元格触发事件
        /// </summary>
        public event EventHandler<skTableViewArgs> CellDoubleClick;

        /// <summary>
        /// Raised through OnDragInToView, which any caller may invoke with its own sender.
        /// </summary>
        public event EventHandler<skTableViewArgs> DragInToView;

        public event EventHandler<skTableViewArgs> DragOutFromView;

        /// <summary>
        ///     按Ctrl+C 触发事件
        /// </summary>
        public event EventHandler CopyValue;

        /// <summary>
        /// Raised from OnMouseMove once a plain left press on a cell has moved 5 pixels or more;
        /// the DragEventArgs carries no data and DragDropEffects.None.
        /// </summary>
        public event DragEventHandler ItemDrag;

        /// <summary>
        ///     排序完成后响应
        /// </summary>
        public event EventHandler<DataGridViewSortCompareEventArgs> SortClick;

        /// <summary>
        ///     单击分组文字后触发
        /// </summary>
        public event EventHandler<skTableViewArgs> GroupTextClick;

        /// <summary>
        ///     单击分组图标后触发
        /// </summary>
        public event EventHandler<skTableViewArgs> GroupButtonClick;

        /// <summary>
        ///     单击分组按钮更多后触发
        /// </summary>
        public event EventHandler<skTableViewArgs> GroupButtonMoreClick;

        // 没数据时单击
        public event EventHandler ReloadClick;

        /// <summary>
        /// Keeps at most one SuspendLayout outstanding: only a change of value calls SuspendLayout
        /// or ResumeLayout, so setting true twice still needs only one false to resume layout.
        /// </summary>
        public virtual bool IsSuspendLayout
        {
            get => mSuspendLayout;
            set
            {
                if (mSuspendLayout == value)
                {
                    return;
                }

                mSuspendLayout = value;

                if (mSuspendLayout)
                {
                    SuspendLayout();
                }
                else
                {
                    ResumeLayout();
                }
            }
        }

        /// <summary>
        /// Marker fields start at their "nothing" values: no press point, -1 for no removed row and
        /// -2 for no hovered row. InitDefalutProperty runs after the control styles are set, and
        /// RowTemplate is replaced with an skTableRow last, so the clones made in AddGroupItem are
        /// skTableRow objects.
        /// </summary>
        public skTableView()
        {
            mMouseDownLocation = Point.Empty;

            mLastRomoveRowIndex = -1;

            mMouseHoverRowIndex = -2;

            mShowNoData = true;

            mDictGroup = new Dictionary<string, skTableRow>();
            mCanResponse = true;
            mGroupVisible = true;
            mListRowRemove = new List<skTableRow>();
            mListColumnSort = new List<KeyValuePair<skTableColumn, ListSortDirection>>();
            mToolTipAlign = ContentAlignment.TopRight;
            mShowColumnHeader = true;
            mShowGroup = true;
            mGroupHeight = 24;
            mGroups = new Dictionary<string, skTableRow>();
            mBackgroundColor = Color.White;
            mRowBackgroundColor = Color.FromArgb(247, 247, 247);
            mRowBackgroundColorSingle = Color.FromArgb(250, 251, 252);
            mRowBackgroundColorSelected = Color.FromArgb(224, 241, 255);
            mGroupBackgroundColor = Color.Empty;
            mGridColor = Color.Empty;
            mColumnBackgroundColor = Color.Empty;
            mColumnBackgroundColorHover = Color.FromArgb(217, 235, 249);

            // UserPaint with AllPaintingInWmPaint and DoubleBuffer lets OnPaintBackground and
            // OnPaint draw the whole control in one buffered pass, and ResizeRedraw repaints it on
            // every resize.
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            SetStyle(ControlStyles.ResizeRedraw, true);
            SetStyle(ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.ContainerControl, true);
            SetStyle(ControlStyles.Selectable, true);

            InitDefalutProperty();
            BackgroundColor = Color.FromArgb(250, 251, 252);
            CellBorderStyle = DataGridViewCellBorderStyle.None;
            EditMode = DataGridViewEditMode.EditProgrammatically;
            RowTemplate = new skTableRow();
        }

        /// <summary>
        /// Because the constructor calls this virtual method, an override runs before the
        /// constructor body of the derived class, so it must not rely on fields that class sets
        /// there.
        /// </summary>
        protected virtual void InitDefalutProperty()
        {
            var defaultHeaderCellStyle = new DataGridViewCellStyle
            {
                Alignment = DataGridViewContentAlignment.MiddleLeft,
                BackColor = Color.FromArgb(178, 196, 225),
                Font = new Font(new FontFamily("微软雅黑"), 9f, FontStyle.Regular, GraphicsUnit.Point, Convert.ToByte(134)),
                ForeColor = Color.Black,
                WrapMode = DataGridViewTriState.False
            };
            var defaultCellStyle = new DataGridViewCellStyle
            {
                Alignment = DataGridViewContentAlignment.MiddleLeft,
                BackColor = Color.FromArgb(250, 251, 252),
                ForeColor = Color.FromArgb(98, 98, 98),
                SelectionBackColor = Color.FromArgb(224, 241, 255),
                SelectionForeColor = Color.Black,
                WrapMode = DataGridViewTriState.False,
                Font = new Font(new FontFamily("微软雅黑"), 9f, FontStyle.Regular, GraphicsUnit.Point, Convert.ToByte(134))
            };

            ColumnHeadersDefaultCellStyle = defaultHeaderCellStyle;

            DefaultCellStyle = defaultCellStyle;

            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AllowUserToResizeColumns = true;
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
            AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            BackgroundColor = Color.FromArgb(250, 251, 252);
            BorderStyle = BorderStyle.None;
            CausesValidation = false;
            ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None;
            ColumnHeadersDefaultCellStyle = defaultHeaderCellStyle;
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            ColumnHeadersHeight = 25;
            DefaultCellStyle = defaultCellStyle;
            Dock = DockStyle.Fill;
            // Grid lines take the background colour, so together with CellBorderStyle None no
            // lines stand out between cells.
            GridColor = BackgroundColor;
            Location = new Point(0, 0);
            Margin = new Padding(0);
            Name = Name;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            Size = new Size(400, 300);
            ScrollBars = ScrollBars.Both;
            // ReadOnly together with EditMode.EditProgrammatically keeps users from editing cells
            // directly; clicks are handled by the mouse overrides instead.
            ReadOnly = true;
            RowHeadersVisible = false;
            RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None;
            RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader;
            RowTemplate.Height = 22;
        }

        public ContentAlignment skToolTipAlign {
            get => mToolTipAlign;
            set => mToolTipAlign = value;
        }

        /// <summary>
        /// Builds a new list on each read, holding only the selected rows that are skTableRow, in
        /// the order SelectedRows yields them.
        /// </summary>
        public List<skTableRow> SelectRowList
        {
            get
            {
                var list = new List<skTableRow>();

                foreach (DataGridViewRow row in SelectedRows)
                {
                    if (row is skTableRow)
                    {
                        list.Add(row as skTableRow);
                    }
                }

                return list;
            }
        }

        /// <summary>
        /// While false, SetColumnHeadState does nothing; OnColumnHeaderMouseClick turns it off
        /// while it changes the selection of all rows, so the per-row selection events do not each
        /// recompute the header state.
        /// </summary>
        public bool skCanResponse {
            get => mCanResponse;
            set => mCanResponse = value;
        }

        /// <summary>
        /// Inverts MultiSelect. A check-box column reads it only when added (OnColumnAdded), so
        /// changing it later does not update that column's skShowSelectAll.
        /// </summary>
        public bool skSingleSelect {
            get => !MultiSelect;
            set => MultiSelect = !value;
        }

        /// <summary>
        /// Reads and writes RowTemplate.Height, which rows cloned from the template in AddGroupItem
        /// take; the getter first recreates the template as an skTableRow if it was set to null.
        /// </summary>
        public int skRowHeight {
            get {
                if (RowTemplate == null)
                {
                    RowTemplate = new skTableRow();
                }

                return RowTemplate.Height;
            }
            set => RowTemplate.Height = value;
        }

        /// <summary>
        /// Sets the height of the rows held in Groups (mGroups); AddGroup stores new group rows in
        /// DictGroup instead and gives each the current mGroupHeight when it is created.
        /// </summary>
        public int skGroupHeight {
            get => mGroupHeight;
            set {
                mGroupHeight = value;
                foreach (var row in mGroups.Values)
                {
                    row.Height = value;
                }
            }
        }

        /// <summary>
        /// -2, set at construction and on mouse leave, means no row is hovered. OnMouseDownInternal
        /// and OnMouseMove act on group rows only while this holds a valid row index, and within
        /// this class it is written only here and in OnMouseLeave.
        /// </summary>
        public int skMouseHoverRowIndex {
            get => mMouseHoverRowIndex;
            set => mMouseHoverRowIndex = value;
        }

        /// <summary>
        /// When true, OnMouseLeave repaints the row that was hovered.
        /// </summary>
        public bool skMouseHoverResponse {
            get => mMouseHoverResponse;
            set => mMouseHoverResponse = value;
        }

        /// <summary>
        /// Only a real change does anything. Showing makes each group row visible just when at
        /// least one of its Items is visible, so a group with no visible item, or no items at all,
        /// stays hidden; hiding hides every group row in DictGroup. Item rows keep their own
        /// visibility either way.
        /// </summary>
        public bool skGroupVisible {
            get => mGroupVisible;
            set {
                if (mGroupVisible != value)
                {
                    mGroupVisible = value;
                    if (value)
                    {
                        var s = mDictGroup.Values.GetEnumerator();
                        while (s.MoveNext())
                        {
                            var group = s.Current;
                            var visible = false;

                            foreach (var row in group.Items)
                            {
                                if (row.Visible)
                                {
                                    visible = true;
                                    break;
                                }
                            }

                            group.Visible = visible;
                        }
                    }
                    else
                    {
                        var s = mDictGroup.Values.GetEnumerator();
                        while (s.MoveNext())
                        {
                            s.Current.Visible = value;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Read by mContextMenuStrip_Opening: when false, a menu opened outside the columns and
        /// outside the row range is cancelled.
        /// </summary>
        public bool skShowMenuOnBlankRow {
            get => mShowMenuOnBlankRow;
            set => mShowMenuOnBlankRow = value;
        }

        /// <summary>
        /// Also gates OnPaint's automatic switching of headers for an empty grid; set false, the
        /// headers stay hidden whether or not rows exist.
        /// </summary>
        public bool skShowColumnHeader {
            get => mShowColumnHeader;
            set {
                mShowColumnHeader = value;
                ColumnHeadersVisible = value;
            }
        }

        /// <summary>
        /// When true, OnPaint keeps the column headers visible even with no rows.
        /// </summary>
        public bool skShowColumnHeaderWhenNoData {
            get => mShowColumnHeaderWhenNoData;
            set => mShowColumnHeaderWhenNoData = value;
        }

        /// <summary>
        /// Used by OnPaintBackground to fill the area being repainted; setting it does not
        /// invalidate the control, unlike skBackgroundImage.
        /// </summary>
        public virtual Color skBackgroundColor {
            get => mBackgroundColor;
            set => mBackgroundColor = value;
        }

        /// <summary>
        /// Drawn at the top-left corner by PaintBackground, after the grid's own background.
        /// </summary>
        public virtual Image skBackgroundImage {
            get => mBackgroundImage;
            set {
                mBackgroundImage = value;
                Invalidate();
            }
        }

        public Color skRowBackgroundColor {
            get => mRowBackgroundColor;
            set => mRowBackgroundColor = value;
        }

        public Color skRowBackgroundColorSingle {
            get => mRowBackgroundColorSingle;
            set => mRowBackgroundColorSingle = value;
        }

        public Color skRowBackgroundColorSelected {
            get => mRowBackgroundColorSelected;
            set => mRowBackgroundColorSelected = value;
        }

        /// <summary>
        /// Pushes the colour into each row held in Groups; AddGroup also copies the current value
        /// into each new group row.
        /// </summary>
        public Color skGroupBackgroundColor {
            get => mGroupBackgroundColor;
            set {
                mGroupBackgroundColor = value;
                foreach (skTableRow group in mGroups.Values)
                {
                    group.GroupBackgoundColor = value;
                }
            }
        }

        public Color skGridColor {
            get => mGridColor;
            set => mGridColor = value;
        }

        public Color skColumnBackgroundColor {
            get => mColumnBackgroundColor;
            set => mColumnBackgroundColor = value;
        }

        public Color skColumnBackgroundColorHover {
            get => mColumnBackgroundColorHover;
            set => mColumnBackgroundColorHover = value;
        }

        public Dictionary<string, skTableRow> Groups => mGroups;

        /// <summary>
        /// OnPaint draws the no-data button and may hide headers only while this is true, and
        /// OnClick raises ReloadClick only then.
        /// </summary>
        public bool skShowNoData {
            get => mShowNoData;
            set {
                mShowNoData = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Created on first read and kept; OnPaint draws the same pnlNoData object across the
        /// client area when the grid is empty.
        /// </summary>
        [Browsable(false)]
        public skCellButton skNoData {
            get
            {
                if (pnlNoData == null)
                {
                    pnlNoData = new skCellButton();
                }

                return pnlNoData;
            }
        }

        /// <summary>
        /// The lookup that AddGroup, AddGroupItem, RemoveGroupItem, OnScroll and the group hover
        /// code use; after replacing it those methods see only the new dictionary, while rows
        /// already in the grid stay where they are.
        /// </summary>
        public Dictionary<string, skTableRow> DictGroup {
            get => mDictGroup;
            set => mDictGroup = value;
        }

        /// <summary>
        /// Passes index 0, so a new group row goes to the top of the grid when rows exist, or is
        /// appended when the grid is empty.
        /// </summary>
        public skTableRow AddGroup(string groupKey, string groupText = "", string groupClickText = "")
        {
            return AddGroup(groupKey, groupText, groupClickText, 0);
        }

        /// <summary>
        /// Returns the existing row unchanged when the key is already registered, so its text and
        /// button text are not updated. Otherwise it builds a header row with one placeholder value
        /// per column, inserts it at index when 0 &lt;= index &lt; Rows.Count and appends it
        /// otherwise, then registers it under the key. A null key throws from the dictionary.
        /// </summary>
        public skTableRow AddGroup(string groupKey, string groupText, string groupClickText, int index)
        {
            skTableRow row = null;

            if (mDictGroup.ContainsKey(groupKey) == false)
            {
                row = new skTableRow();
                var ArrPara = new List<object>();

                // The placeholders match each column's cell type: false for check boxes, null for
                // images and an empty string otherwise, so CreateCells gets one value per column.
                foreach (DataGridViewColumn tcol in Columns)
                {
                    if (tcol.CellTemplate is skTableCellCheckBox)
                    {
                        ArrPara.Add(false);
                    }
                    else if (tcol.CellTemplate is skTableCellImage)
                    {
                        ArrPara.Add(null);
                    }
                    else
                    {
                        ArrPara.Add(String.Empty);
                    }
                }

                row.CreateCells(this, ArrPara.ToArray());

                row.IsGroup = true;
                row.Height = mGroupHeight;
                row.GroupKey = groupKey;
                row.GroupText = groupText;
                row.ButtonText = groupClickText;
                row.GroupBackgoundColor = mGroupBackgroundColor;

                // With 6 rows, index 0 inserts at the top, while index 6 or -1 appends at the end.
                if (index >= 0 & index < Rows.Count)
                {
                    this.Rows.Insert(index, row);
                }
                else
                {
                    this.Rows.Add(row);
                }

                mDictGroup[groupKey] = row;
            }
            else
            {
                row = mDictGroup[groupKey];
            }

            return row;
        }

        public skTableRow AddGroupItem(string groupKey, object[] paraArray, string groupClickText)
        {
            return AddGroupItem(groupKey, paraArray, false, groupClickText, -1);
        }

        public skTableRow AddGroupItem(string groupKey, object[] paraArray)
        {
            return AddGroupItem(groupKey, paraArray, false, "", -1);
        }

        /// <summary>
        /// Clones RowTemplate, fills its cells from paraArray and places it under the group named
        /// groupKey, creating that group through AddGroup when it does not exist. An empty groupKey
        /// leaves the row out of the grid but still returns it. Any exception, such as a null
        /// groupKey failing on Length, is logged and the row is returned as far as it was built.
        /// </summary>
        public skTableRow AddGroupItem(string groupKey, object[] paraArray, bool isAddFirst, string groupClickText, int intIndex)
        {
            var row = RowTemplate.Clone() as skTableRow;
            var forBasedIndex = -1;

            if (!mShowGroup)
            {
                mShowGroup = true;
            }

            try
            {
                row.CreateCells(this, paraArray);

                if (groupKey.Length > 0)
                {
                    if (mDictGroup.ContainsKey(groupKey))
                    {
                        var group = mDictGroup[groupKey];

                        // Placement, traced for a group row at index 4: with no items the row goes
                        // to 5; with items and intIndex >= 0 it goes to intIndex; if the last
                        // item's Index is below 0 (not in the grid) it goes to 1; otherwise it
                        // goes after the last item, so a last item at 7 puts the new row at 8.
                        // isAddFirst puts it at 0, above every group. intIndex is ignored while
                        // the group has no items.
                        if (isAddFirst == false)
                        {
                            if (group.Items.Count == 0)
                            {
                                forBasedIndex = group.Index + 1;
                            }
                            else if (intIndex > -1)
                            {
                                forBasedIndex = intIndex;
                            }
                            else if (group.Items[group.Items.Count - 1].Index < 0)
                            {
                                forBasedIndex = 1;
                            }
                            else
                            {
                                forBasedIndex = group.Items[group.Items.Count - 1].Index + 1;
                            }
                        }
                        else
                        {
                            forBasedIndex = 0;
                        }

                        // Links run both ways: row.Group points to the header and the header's
                        // Items lists the row, which RemoveGroupItem and the sort comparison rely
                        // on.
                        row.GroupKey = groupKey;
                        row.IsGroup = false;
                        row.Group = group;
                        this.Rows.Insert(forBasedIndex, row);
                        group.Items.Add(row);
                    }
                    else
                    {
                        // The new group goes through the three-argument AddGroup, so it is
                        // inserted at 0 when rows exist, and the item lands right under it at
                        // group.Index + 1.
                        AddGroup(groupKey, "", groupClickText);
                        var group = mDictGroup[groupKey];
                        group.Items.Add(row);
                        row.GroupKey = groupKey;
                        row.IsGroup = false;
                        forBasedIndex = group.Index + 1;
                        row.Group = group;
                        this.Rows.Insert(forBasedIndex, row);
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
            }

            return row;
        }

        /// <summary>
        /// Removes the row from the grid first. The group lookup below uses the row's GroupKey as
        /// the key, and a group row whose item list becomes empty is removed from the grid and the
        /// dictionary.
        /// </summary>
        public void RemoveGroupItem(skTableRow row)
        {
            // An empty key, or one not in DictGroup, ends the call once the row has left the grid.
            var groupKey = row.GroupKey;

            Rows.Remove(row);

            if (groupKey.Length == 0 || !mDictGroup.ContainsKey(groupKey))
            {
                return;
            }

            var g = mDictGroup[groupKey];
            g.Items.Remove(row);

            if (g.Items.Count == 0)
            {
                Rows.Remove(g);
                mDictGroup.Remove(groupKey);
            }
        }

        /// <summary>
        /// Empties every group's Items list but keeps all rows in the grid and all groups in
        /// DictGroup, so later AddGroupItem calls place each new row directly under its header as
        /// if the group were new.
        /// </summary>
        public void RemoveGroupItem()
        {
            foreach (var dic in mDictGroup)
            {
                dic.Value.Items.Clear();
            }
        }

        /// <summary>
        /// Public raiser so drag code outside the class can fire DragInToView with its own sender;
        /// OnDragOutFromView does the same for DragOutFromView.
        /// </summary>
        public virtual void OnDragInToView(object sender, skTableViewArgs e)
        {
            if (DragInToView != null)
            {
                DragInToView(sender, e);
            }
        }

        public virtual void OnDragOutFromView(object sender, skTableViewArgs e)
        {
            if (DragOutFromView != null)
            {
                DragOutFromView(sender, e);
            }
        }

        /// <summary>
        /// Clears the Selected flag row by row inside one SuspendLayout/ResumeLayout pair; each
        /// change still raises the grid's selection events, and with them SetColumnHeadState.
        /// </summary>
        public virtual void DeselectAll()
        {
            SuspendLayout();
            foreach (DataGridViewRow row in Rows)
            {
                row.Selected = false;
            }

            ResumeLayout();
        }

        public virtual void SelectRow(int index)
        {
            SelectRows(new[] { index });
        }

        /// <summary>
        /// Adds to the current selection without clearing it; indexes outside 0..RowCount-1 are
        /// skipped, so SelectRows(-1, 2, 99) on a 10-row grid selects only row 2.
        /// </summary>
        public virtual void SelectRows(params int[] arrIndex)
        {
            SuspendLayout();

            foreach (var i in arrIndex)
            {
                if (i >= 0 && i < RowCount)
                {
                    var row = Rows[i];
                    row.Selected = true;
                    row.Selected = true;
                }
            }

            ResumeLayout();
        }

        public void DeselectRow(int index)
        {
            DeselectRows(new[] { index });
        }

        /// <summary>
        /// Same bounds rule as SelectRows; other rows keep their selection.
        /// </summary>
        public void DeselectRows(params int[] arrIndex)
        {
            SuspendLayout();

            foreach (var i in arrIndex)
            {
                if (i >= 0 && i < RowCount)
                {
                    Rows[i].Selected = false;
                }
            }

            ResumeLayout();
        }

        /// <summary>
        /// These CellClick and CellDoubleClick events hide the DataGridView events of the same
        /// name, so handlers subscribed through an skTableView reference run only when this method
        /// or OnCellDoubleClick is called, not from the base grid's own click handling.
        /// </summary>
        internal virtual void OnCellClick(skTableViewArgs e)
        {
            Console.WriteLine("( 1 )");
            if (CellClick != null)
            {
                CellClick(this, e);
            }
        }

        internal virtual void OnCellDoubleClick(skTableViewArgs e)
        {
            Console.WriteLine("oncelldoubleclick"); if (CellDoubleClick != null)
            {
                CellDoubleClick(this, e);
            }
        }

        public void ShowMenuOnCellButton(ContextMenuStrip menu, skTableCell cell, skCellButton btnCell)
        {
            ShowMenuOnCellButton(menu, cell, btnCell, Point.Empty);
        }

        /// <summary>
        /// Opens the menu at the top-left of the cell's displayed rectangle, cut to its visible
        /// part; the three reference arguments must be non-null, and the position does not depend
        /// on btnCell or offsetInCellButton.
        /// </summary>
        public void ShowMenuOnCellButton(ContextMenuStrip menu, skTableCell cell, skCellButton btnCell, Point offsetInCellButton)
        {
            if (menu == null || cell == null || btnCell == null)
            {
                return;
            }

            var rCell = GetCellDisplayRectangle(cell.ColumnIndex, cell.RowIndex, true);
            menu.Show(this, rCell.Location);
        }

        private bool ProcessCellMouse(skTableCell c, skMouseState mouseState)
        {
            return ProcessCellMouse(c, mouseState, Point.Empty, Rectangle.Empty);
        }

        private bool ProcessCellMouse(skTableCell cell, skMouseState mouseState, Point pMouse, Rectangle rCell, EventHandler menuClose = null)
        {
            return false;
        }

        /// <summary>
        /// Clears the press state so OnMouseMove cannot start a drag and no modifier flags linger;
        /// called on mouse up, mouse leave and drop.
        /// </summary>
        private void ResetMouseDown()
        {
            mMouseDown = false;
            mMouseDownLocation = Point.Empty;
            mIsControlDown = false;
            mIsShiftDown = false;
            mIsAltDown = false;
            mIsReselect = false;
        }

        /// <summary>
        /// Clamps rowIndex into 0..RowCount-1 and scrolls that row to the top: with 10 rows, -3
        /// becomes 0 and 15 becomes 9. An empty grid is left alone, and exceptions from the scroll
        /// are logged rather than thrown.
        /// </summary>
        public void ScrollRowToVisible(int rowIndex)
        {
            try
            {
                var rowCount = RowCount;

                if (rowCount == 0)
                {
                }
                else
                {
                    if (rowIndex <= 0)
                    {
                        rowIndex = 0;
                    }
                    else if (rowIndex >= rowCount)
                    {
                        rowIndex = rowCount - 1;
                    }

                    if (rowIndex != rowCount)
                    {
                        FirstDisplayedScrollingRowIndex = rowIndex;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "table_ScrollRowToVisible");
            }
        }

        /// <summary>
        /// A null column is ignored. An unnamed column gets a new GUID string as its name, so code
        /// that looks cells up by column name, such as the Ctrl+C copy in OnKeyDown, finds a
        /// distinct key.
        /// </summary>
        public virtual void AddColumn(DataGridViewColumn tableColumn)
        {
            if (tableColumn == null)
            {
                return;
            }

            if (tableColumn != null && string.IsNullOrEmpty(tableColumn.Name))
            {
                tableColumn.Name = Guid.NewGuid().ToString();
            }

            Columns.Add(tableColumn);
        }

        /// <summary>
        /// Creates the column through MyClass2.CreateInstanceT with typeof(T) as its only argument,
        /// then names, labels and styles it before adding it through AddColumn. The same style
        /// object becomes both the header style and the cell style.
        /// </summary>
        public skTableColumn AddColumn<T>(string columnName, string columnText, int columnWidth, ContentAlignment textAlign = ContentAlignment.MiddleLeft,
            bool autoResize = false, bool columnVisible = true) where T : DataGridViewCell
        {
            skTableColumn column = MyClass2.CreateInstanceT<skTableColumn>(new object[] { typeof(T) });
            column.Name = columnName;

            // The cast keeps the value: ContentAlignment and DataGridViewContentAlignment use the
            // same numbers for their nine alignments (MiddleLeft is 16 in both).
            var cs = new DataGridViewCellStyle
            {
                Alignment = (DataGridViewContentAlignment) textAlign
            };

            column.HeaderText = columnText;
            column.Visible = columnVisible;
            column.HeaderCell.Style = cs;
            column.DefaultCellStyle = cs;

            // autoResize gives a column the user cannot resize, starting at columnWidth and
            // allowed down to 20 pixels; otherwise columnWidth is both the width and the minimum,
            // and the user may only widen it.
            if (autoResize)
            {
                column.Width = columnWidth;
                column.MinimumWidth = 20;
                column.Resizable = DataGridViewTriState.False;
            }
            else
            {
                column.MinimumWidth = columnWidth;
                column.Width = columnWidth;
                column.Resizable = DataGridViewTriState.True;
            }

            //这里必须将列再添加进DataGridView
            AddColumn(column);

            return column;
        }

        /// <summary>
        /// A null column, or one not in Columns, is ignored. Removing a column raises
        /// OnColumnRemoved, which clears mHasCheckBoxColumn for an skTableColumn.
        /// </summary>
        public virtual void RemoveColumn(DataGridViewColumn tableColumn)
        {
            if (tableColumn == null)
            {
                return;
            }

            if (Columns.Contains(tableColumn))
            {
                Columns.Remove(tableColumn);
            }
        }

        /// <summary>
        /// Scans every row in grid order instead of reading the header's Items, so it also finds
        /// rows whose GroupKey matches but were never linked to a header; header rows are skipped.
        /// Every row must be an skTableRow for the cast in the loop.
        /// </summary>
        public List<skTableRow> GetGroupRows(string groupKey)
        {
            var list = new List<skTableRow>();

            foreach (skTableRow row in Rows)
            {
                if (row.IsGroup || row.GroupKey != groupKey)
                {
                    continue;
                }

                list.Add(row);
            }

            return list;
        }

        /// <summary>
        /// Counts with the same rule as GetGroupRows, without building the list.
        /// </summary>
        public int GetGroupRowCount(string groupKey)
        {
            var count = 0;

            foreach (skTableRow row in Rows)
            {
                if (row.IsGroup || row.GroupKey != groupKey)
                {
                    continue;
                }

                count++;
            }

            return count;
        }

        /// <summary>
        ///     按行排序
        /// </summary>
        /// <param name="e"></param>
        protected override void OnSortCompare(DataGridViewSortCompareEventArgs e)
        {
            try
            {
                // Image columns sort by whether a value is set: rows with a value come first when
                // ascending. For c1 set and c2 null the result is (1 - 0) * -1 = -1, so row 1
                // sorts before row 2; two set or two null values give 0.
                if (e.Column.CellType == typeof(skTableCellImage))
                {
                    var c1 = Rows[e.RowIndex1].Cells[e.Column.Index] as skTableCell;
                    var c2 = Rows[e.RowIndex2].Cells[e.Column.Index] as skTableCell;
                    e.SortResult = (Math.Abs(Convert.ToInt32(null != c1.Value)) - Math.Abs(Convert.ToInt32(null != c2.Value))) * -1;
                    e.Handled = true;
                }
                else if (e.Column.CellType == typeof(skTableCellButton))
                {
                    var t1 = string.Empty;
                    var t2 = string.Empty;
                    var isGroupSorted = false;

                    // Button columns first keep grouped rows together while groups are enabled and
                    // visible: each row is compared by the index of its group header (its own
                    // index if it is a header), and the sign is flipped unless the header glyph
                    // shows Ascending. The four cases below exclude one another, and equal indexes
                    // give 1, never 0. An item row without a Group skips this and is compared by
                    // text.
                    if (mShowGroup && skGroupVisible)
                    {
                        var r1 = Rows[e.RowIndex1] as skTableRow;
                        var r2 = Rows[e.RowIndex2] as skTableRow;

                        if (r1.IsGroup && r2.IsGroup)
                        {
                            var v1 = r1.Index;
                            var v2 = r2.Index;
                            if (v1 < v2)
                            {
                                e.SortResult = -1;
                            }
                            else
                            {
                                e.SortResult = 1;
                            }

                            if (e.Column.HeaderCell.SortGlyphDirection == SortOrder.Ascending)
                            {
                                e.SortResult = e.SortResult;
                            }
                            else
                            {
                                e.SortResult = e.SortResult * -1;
                            }

                            isGroupSorted = true;
                        }

                        if (r1.IsGroup && !r2.IsGroup && r2.Group != null)
                        {
                            var v1 = r1.Index;
                            var v2 = r2.Group.Index;
                            if (v1 < v2)
                            {
                                e.SortResult = -1;
                            }
                            else
                            {
                                e.SortResult = 1;
                            }

                            if (e.Column.HeaderCell.SortGlyphDirection == SortOrder.Ascending)
                            {
                                e.SortResult = e.SortResult;
                            }
                            else
                            {
                                e.SortResult = e.SortResult * -1;
                            }

                            isGroupSorted = true;
                        }

                        if (r2.IsGroup && !r1.IsGroup && r1.Group != null)
                        {
                            var v1 = r1.Group.Index;
                            var v2 = r2.Index;
                            if (v1 < v2)
                            {
                                e.SortResult = -1;
                            }
                            else
                            {
                                e.SortResult = 1;
                            }

                            if (e.Column.HeaderCell.SortGlyphDirection == SortOrder.Ascending)
                            {
                                e.SortResult = e.SortResult;
                            }
                            else
                            {
                                e.SortResult = e.SortResult * -1;
                            }

                            isGroupSorted = true;
                        }

                        if (!r1.IsGroup && r1.Group != null && !r2.IsGroup && r2.Group != null)
                        {
                            var v1 = r1.Group.Index;
                            var v2 = r2.Group.Index;
                            if (v1 < v2)
                            {
                                e.SortResult = -1;
                            }
                            else
                            {
                                e.SortResult = 1;
                            }

                            if (e.Column.HeaderCell.SortGlyphDirection == SortOrder.Ascending)
                            {
                                e.SortResult = e.SortResult;
                            }
                            else
                            {
                                e.SortResult = e.SortResult * -1;
                            }

                            isGroupSorted = true;
                        }
                    }

                    // Without a group result the button texts are compared as sizes when both end
                    // in a unit; GB is tested before B because "GB" also ends in B. If
                    // Conversion.Val yields 1.5 for "1.5MB" the value is 1.5 * 1,048,576 =
                    // 1,572,864, which compares larger than the 921,600 that a 900 from "900KB"
                    // gives.
                    if (!isGroupSorted)
                    {
                        var c1 = Rows[e.RowIndex1].Cells[e.Column.Index] as skTableCellButton;
                        t2 = (Rows[e.RowIndex2].Cells[e.Column.Index] as skTableCellButton).skText;
                        t1 = c1.skText;

                        long v11 = -1, v22 = -1;

                        if (t1.EndsWith("GB"))
                        {
                            v11 = Convert.ToInt64(Conversion.Val(t1) * ONEGB);
                        }
                        else if (t1.EndsWith("MB"))
                        {
                            v11 = Convert.ToInt64(Conversion.Val(t1) * ONEMB);
                        }
                        else if (t1.EndsWith("KB"))
                        {
                            v11 = Convert.ToInt64(Conversion.Val(t1) * ONEKB);
                        }
                        else if (t1.EndsWith("B"))
                        {
                            v11 = Convert.ToInt64(Conversion.Val(t1));
                        }

                        if (t2.EndsWith("GB"))
                        {
                            v22 = Convert.ToInt64(Conversion.Val(t2) * ONEGB);
                        }
                        else if (t2.EndsWith("MB"))
                        {
                            v22 = Convert.ToInt64(Conversion.Val(t2) * ONEMB);
                        }
                        else if (t2.EndsWith("KB"))
                        {
                            v22 = Convert.ToInt64(Conversion.Val(t2) * ONEKB);
                        }
                        else if (t2.EndsWith("B"))
                        {
                            v22 = Convert.ToInt64(Conversion.Val(t2));
                        }

                        if (v11 >= 0 && v22 >= 0)
                        {
                            if (v11 > v22)
                            {
                                e.SortResult = 1;
                            }
                            else if (v11 == v22)
                            {
                                e.SortResult = 0;
                            }
                            else
                            {
                                e.SortResult = -1;
                            }
                        }
                        else
                        {
                            // A text with no recognised unit keeps -1, so the pair falls to this
                            // branch. The column named "zimuya" compares the numbers
                            // Conversion.ValLong gives after every "#" is removed; otherwise two
                            // whole numbers compare numerically ("9" before "10"), and anything
                            // else by String.Compare.
                            if (e.Column.Name == "zimuya")
                            {
                                v11 = Conversion.ValLong(t1.Replace("#", ""));
                                v22 = Conversion.ValLong(t2.Replace("#", ""));
                                e.SortResult = v11.CompareTo(v22);
                            }
                            else if (long.TryParse(t1, out v11))
                            {
                                if (long.TryParse(t2, out v22))
                                {
                                    e.SortResult = v11.CompareTo(v22);
                                }
                                else
                                {
                                    e.SortResult = String.Compare(t1, t2);
                                }
                            }
                            else
                            {
                                e.SortResult = String.Compare(t1, t2);
                            }
                        }
                    }
                }

                // Handled tells the grid to use e.SortResult instead of its own comparison.
                e.Handled = true;
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
            }

            // SortClick fires for every compared pair, including pairs whose comparison threw,
            // rather than once per sort.
            SortClick?.Invoke(this, e);
            base.OnSortCompare(e);
        }

        /// <summary>
        /// Chooses the checked or unchecked sprite from column.skSelectAll. The sprite holds four
        /// states side by side, so one frame is a quarter of its width: a 64 by 16 image gives 16
        /// by 16 frames. When the grid has a check-box column the frame is centred in the header,
        /// so in a 40-pixel-wide cell at x 100 it starts at 100 + (40 - 16) / 2 + 1 = 113.
        /// Otherwise the image sits 8 pixels in from the left with the header text after it.
        /// </summary>
        private void DrawSelectAllButton(Graphics graphics, Rectangle rect, DataGridViewCellStyle cellStyle, skTableColumn column)
        {
            var text = column.HeaderText;
            var foreFont = cellStyle.Font;
            var foreColor = cellStyle.ForeColor;

            // Without a font in the cell style, the control's own font and fore colour are used
            // together.
            if (foreFont == null)
            {
                foreFont = Font;
                foreColor = ForeColor;
            }

            Image imgSelectAll = null;

            if (column.skSelectAll)
            {
                imgSelectAll = MyResource.GetImage("ios_check_box", RotateFlipType.RotateNoneFlipNone, false);
            }
            else
            {
                imgSelectAll = MyResource.GetImage("check_box", RotateFlipType.RotateNoneFlipNone, false);
            }

            var rectSrcCheckBox = Rectangle.Empty;
            var rectCheckBox = Rectangle.Empty;

            if (imgSelectAll != null)
            {
                rectSrcCheckBox = new Rectangle(0, 0, imgSelectAll.Width / 4, imgSelectAll.Height);
            }

            if (mHasCheckBoxColumn)
            {
                if (imgSelectAll != null)
                {
                    rectCheckBox = new Rectangle(rect.Left + (rect.Width - imgSelectAll.Width / 4) / 2 + 1, rect.Top + (rect.Height - imgSelectAll.Height) / 2 - 1,
                        imgSelectAll.Width / 4, imgSelectAll.Height);
                }

                skGuiHelper.DrawImage(graphics, rectCheckBox, skSplit.Empty, imgSelectAll, true, skMouseState.MouseLeave, skImageState.FourState,
                    skImageLayout.Horizontal, false);
            }
            else
            {
                rectCheckBox = new Rectangle(rect.Left + 8, rect.Top + (rect.Height - imgSelectAll.Height) / 2 - 1,
                    imgSelectAll.Width, imgSelectAll.Height);
                graphics.DrawImage(imgSelectAll, rectCheckBox, rectSrcCheckBox, GraphicsUnit.Pixel);
                var offset = rectCheckBox.Right + 1;
                var rectText = new Rectangle(offset, rect.Top, rect.Right - offset, rect.Height);
                skGuiHelper.DrawString(graphics, text, foreColor, foreFont, rectText, ContentAlignment.MiddleLeft);
            }
        }

        /// <summary>
        ///     根据表头按钮状态改变选中列
        /// </summary>
        protected virtual void SetColumnHeadState()
        {
            // Returns at once while OnColumnHeaderMouseClick is changing all rows; that method
            // calls this one again when it finishes.
            if (!mCanResponse)
            {
                return;
            }

            if (ColumnCount > 0 && Columns[0].CellType == typeof(skTableCellCheckBox))
            {
                SuspendLayout();
                var selectCount = 0;
                // Runs only when the first column holds check boxes. It copies each row's
                // selection into its first-column check box and counts visible rows; the header
                // flag is set only when the selected count equals that visible count and the grid
                // has rows, so 5 visible rows with 5 selected set it and 4 selected clear it.
                foreach (skTableRow row in Rows)
                {
                    if (row.Selected != Convert.ToBoolean(row.Cells[0].Value))
                    {
                        row.Cells[0].Value = row.Selected;
                    }

                    if (row.Visible)
                    {
                        selectCount++;
                    }
                }

                if (mCanResponse)
                {
                    var allSelected = selectCount == SelectedRows.Count && RowCount > 0;
                    (Columns[0] as skTableColumn).skSelectAll = allSelected;
                }

                ResumeLayout();
            }

            // mLastRomoveRowIndex is -2 right after rows were added, and otherwise holds the index
            // of the last removed row. If the selection then becomes that single row, the
            // selection is dropped and the marker reset to -1, so the next single selection
            // stands. OnCellMouseDown also resets it to -1, so a user's click is not undone.
            if (SelectedRows.Count == 1)
            {
                if (mLastRomoveRowIndex == -2 || SelectedRows[0].Index == mLastRomoveRowIndex)
                {
                    mLastRomoveRowIndex = -1;
                    SelectedRows[0].Selected = false;
                }
            }
        }

        /// <summary>
        /// Base first, so SelectedRows already holds the new selection when SetColumnHeadState
        /// reads it.
        /// </summary>
        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            SetColumnHeadState();
        }

        /// <summary>
        /// Compares the selection of one row with the header's select-all flag and, when they
        /// differ, clears the flag and repaints. With no rows the value compared is false.
        /// </summary>
        private void ResetColumnHeadState(int index = -1)
        {
            if (ColumnCount > 0 && Columns[0].CellType == typeof(skTableCellCheckBox))
            {
                var columnCheck = Columns[0] as skTableColumn;
                var v1 = Rows.Count > 0 ? Rows[index].Selected : false;
                if (v1 != columnCheck.skSelectAll)
                {
                    columnCheck.skSelectAll = false;
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// Checks the first added row against the select-all flag, so adding an unselected row
        /// clears a checked header, then sets the -2 marker that SetColumnHeadState uses to drop an
        /// automatic single selection.
        /// </summary>
        protected override void OnRowsAdded(DataGridViewRowsAddedEventArgs e)
        {
            base.OnRowsAdded(e);

            ResetColumnHeadState(e.RowIndex);

            mLastRomoveRowIndex = -2;
        }

        /// <summary>
        /// Checks the row before the removed one, or row 0 when the first row went (removing index
        /// 4 checks index 3), then records the removed index for SetColumnHeadState.
        /// </summary>
        protected override void OnRowsRemoved(DataGridViewRowsRemovedEventArgs e)
        {
            base.OnRowsRemoved(e);

            var row = e.RowIndex - 1;
            if (row < 0)
            {
                row = 0;
            }

            ResetColumnHeadState(row);
            mLastRomoveRowIndex = e.RowIndex;
        }

        /// <summary>
        /// A check-box column offers select-all only when multi-selection is on at the time it is
        /// added, and it marks the grid as having a check-box column, which changes how column-0
        /// clicks and the header are handled.
        /// </summary>
        protected override void OnColumnAdded(DataGridViewColumnEventArgs e)
        {
            base.OnColumnAdded(e);
            if (e.Column.CellType == typeof(skTableCellCheckBox))
            {
                (e.Column as skTableColumn).skShowSelectAll = !skSingleSelect;
                mHasCheckBoxColumn = true;
            }
        }

        /// <summary>
        /// Removing any skTableColumn clears mHasCheckBoxColumn, whether or not it held check
        /// boxes.
        /// </summary>
        protected override void OnColumnRemoved(DataGridViewColumnEventArgs e)
        {
            base.OnColumnRemoved(e);
            if (e.Column is skTableColumn)
            {
                mHasCheckBoxColumn = false;
            }
        }

        /// <summary>
        /// A left click on a column that shows select-all flips the flag, repaints its header and
        /// sets every row's selection to match, with mCanResponse off so that SetColumnHeadState
        /// runs once at the end. The base handler, and with it any sorting, runs only for left
        /// clicks.
        /// </summary>
        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            try
            {
                if (e.Button == MouseButtons.Left)
                {
                    var column = Columns[e.ColumnIndex] as skTableColumn;
                    if (column.skShowSelectAll)
                    {
                        column.skSelectAll = !column.skSelectAll;
                        mCanResponse = false;
                        InvalidateCell(e.ColumnIndex, -1);
                        foreach (skTableRow row in Rows)
                        {
                            row.Selected = column.skSelectAll;
                        }

                        mCanResponse = true;

                        SetColumnHeadState();
                    }

                    base.OnColumnHeaderMouseClick(e);
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "OnColumnHeaderMouseClick");
            }
        }

        /// <summary>
        /// A click counts as "reload" only when the grid is empty, headers are hidden and the
        /// no-data view is enabled.
        /// That is the state OnPaint sets for an empty grid.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            if (!ColumnHeadersVisible && mShowNoData && RowCount == 0)
            {
                ReloadClick?.Invoke(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// Keeps the scroll position across a resize: it notes the first shown row and cell, sets
        /// ScrollBars to a different value and back so the grid lays its scroll bars out again for
        /// the new size, then restores the position.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            var firstScrollingRow = FirstDisplayedScrollingRowIndex;
            var displayCell = FirstDisplayedCell;
            var oldBars = ScrollBars;
            var newBars = ScrollBars.None;

            // Get a new type for the old bar.
            if (ScrollBars == newBars)
            {
                newBars = ScrollBars.Both;
            }

            SuspendLayout();

            try
            {
                ScrollBars = newBars;
                ScrollBars = oldBars;             
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "ex");
            }

            try
            {
                // The saved cell is used only when its preferred size is positive in both
                // directions; otherwise the saved row index is restored when it is valid and rows
                // exist.
                if (displayCell != null && displayCell.PreferredSize.Width > 0 && displayCell.PreferredSize.Height > 0)
                {
                    FirstDisplayedCell = displayCell;
                }
                else
                {
                    if (firstScrollingRow >= 0 && RowCount > 0)
                    {
                        FirstDisplayedScrollingRowIndex = firstScrollingRow;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "ttt1");
            }

            ResumeLayout();
        }

        /// <summary>
        /// Only Ctrl combinations are handled, after the base grid has processed the key.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);

            if (!e.Control)
            {
                return;
            }

            try
            {
                if (e.KeyCode == Keys.C)
                {
                    // A CopyValue subscriber replaces the built-in copy completely.
                    if (CopyValue != null)
                    {
                        CopyValue(this, e);
                    }
                    else
                    {
                        // The built-in copy walks SelectedRows from last to first, one text line
                        // per row. For each skTableColumn it appends a progress cell's value, a
                        // button cell's tooltip and then that button cell's value, each followed
                        // by a tab and skipped when empty, so a button cell with both gives two
                        // fields. Each row adds a line break, so the clipboard is written whenever
                        // at least one row is selected.
                        var sb = new System.Text.StringBuilder();

                        for (int i = SelectedRows.Count - 1; i >= 0; i--)
                        {
                            var row = SelectedRows[i];

                            //复制进度条
                            foreach (DataGridViewColumn column in Columns)
                            {
                                if (column is skTableColumn)
                                {
                                    var cellProgress = row.Cells[column.Name] as skTableCellProgress;
                                    if (cellProgress != null && cellProgress.Value != null && !string.IsNullOrEmpty(cellProgress.Value.ToString()))
                                    {
                                        //将复制的值写入 StringBuilder
                                        sb.Append(cellProgress.Value + "\t");
                                    }
                                }

                                if (column is skTableColumn)
                                {
                                    var containerCell = row.Cells[column.Name] as skTableCellButton;
                                    if (containerCell != null && containerCell.skToolTip != null && !string.IsNullOrEmpty(containerCell.skToolTip.ToString()))
                                    {
                                        //将复制的值写入 StringBuilder
                                        sb.Append(containerCell.skToolTip + "\t");
                                    }
                                }

                                if (column is skTableColumn)
                                {
                                    var containerCell = row.Cells[column.Name] as skTableCellButton;
                                    if (containerCell != null && containerCell.Value != null && !string.IsNullOrEmpty(containerCell.Value.ToString()))
                                    {
                                        //将复制的值写入 StringBuilder
                                        sb.Append(containerCell.Value + "\t");
                                    }
                                }
                            }

                            sb.AppendLine("");
                        }

                        if (sb.Length > 0)
                        {
                            Clipboard.SetText(sb.ToString());
                        }
                    }
                }
                else if (e.KeyCode == Keys.A)
                {
                    // Ctrl+A selects every visible row and deselects hidden ones inside one layout
                    // suspension.
                    SuspendLayout();
                    foreach (DataGridViewRow row in Rows)
                    {
                        if (row.Visible)
                        {
                            row.Selected = true;
                        }
                        else
                        {
                            row.Selected = false;
                        }
                    }

                    ResumeLayout();
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
            }
        }

        /// <summary>
        /// Calls the grid's own OnMouseDown, which is where the grid raises OnCellMouseDown.
        /// </summary>
        protected void OnMouseDownBase(MouseEventArgs e)
        {
            base.OnMouseDown(e);
        }

        /// <summary>
        /// A press on a hovered group row goes to one group event, chosen by rectangle:
        /// ButtonTextRect raises GroupButtonClick, ButtonMoreRect raises GroupButtonMoreClick, and
        /// anywhere else raises GroupTextClick. The sender is the group row, and the rectangle is
        /// converted by MyControl.GetFrameInParent; GroupTextClick also gets ButtonTextRect. The
        /// method then returns without recording modifiers or the press point, though OnMouseDown
        /// still calls the base handler.
        /// </summary>
        protected void OnMouseDownInternal(MouseEventArgs e)
        {
            if (mMouseHoverRowIndex >= 0 && RowCount > mMouseHoverRowIndex)
            {
                foreach (var row in mDictGroup.Values)
                {
                    if (row.Index == mMouseHoverRowIndex)
                    {
                        if (row.ButtonTextRect.Contains(e.Location))
                        {
                            var r1 = MyControl.GetFrameInParent(this, row.ButtonTextRect);
                            if (GroupButtonClick != null)
                            {
                                GroupButtonClick(row, new skTableViewArgs(row.Index, r1));
                            }
                        }
                        else if (row.ButtonMoreRect.Contains(e.Location))
                        {
                            var r2 = MyControl.GetFrameInParent(this, row.ButtonMoreRect);
                            if (GroupButtonMoreClick != null)
                            {
                                GroupButtonMoreClick(row, new skTableViewArgs(row.Index, r2));
                            }
                        }
                        else
                        {
                            var r3 = MyControl.GetFrameInParent(this, row.ButtonTextRect);
                            if (GroupTextClick != null)
                            {
                                GroupTextClick(row, new skTableViewArgs(row.Index, r3));
                            }
                        }

                        return;
                    }
                }
            }

            // Otherwise the modifier keys are stored for OnCellMouseDown and OnCellMouseUp, which
            // run later in the same click; Ctrl counts only without Alt. A plain left press
            // records where a drag starts.
            var modKeys = ModifierKeys;
            mIsControlDown = (modKeys & Keys.Control) == Keys.Control && (modKeys & Keys.Alt) != Keys.Alt;
            mIsShiftDown = (modKeys & Keys.Shift) == Keys.Shift;
            mIsAltDown = (modKeys & Keys.Alt) == Keys.Alt;

            if (e.Button == MouseButtons.Left && !mIsControlDown && !mIsShiftDown && !mIsAltDown)
            {
                mMouseDownLocation = e.Location;
            }
        }

        /// <summary>
        /// Order matters: the modifier flags must be set before the base handler raises
        /// OnCellMouseDown, which reads them.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            OnMouseDownInternal(e);
            OnMouseDownBase(e);
        }

        /// <summary>
        /// Base first, so OnCellMouseUp, raised from the base handler, still sees this press's
        /// flags before ResetMouseDown clears them.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            ResetMouseDown();
        }

        /// <summary>
        /// A drag starts once the pointer moves 5 pixels or more on either axis from a plain left
        /// press on a cell that did not reselect rows: pressed at (10, 10), a move to (13, 15)
        /// raises ItemDrag. It is raised again on every further move until the button is released.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (mMouseDown && !mIsReselect)
            {
                if (Math.Abs(e.Y - mMouseDownLocation.Y) >= 5 || Math.Abs(e.X - mMouseDownLocation.X) >= 5)
                {
                    try
                    {
                        ItemDrag?.Invoke(this, new DragEventArgs(null, Convert.ToInt32(ModifierKeys), e.X, e.Y,
                            DragDropEffects.None, DragDropEffects.None));
                    }
                    catch (Exception ex)
                    {
                        Common.LogException(ex.ToString(), "OnMouseMove");
                    }
                }
            }

            // Tracks which part of the hovered group row is under the pointer, tested in the order
            // text, icon, More button, button text; leaving every part, or hovering another row,
            // clears all four hover flags and restores the default cursor. A row is repainted only
            // when one of its flags changed.
            if (mMouseHoverRowIndex >= 0 && RowCount > mMouseHoverRowIndex)
            {
                foreach (var row in mDictGroup.Values)
                {
                    var isSetChange = false;
                    if (row.Index == mMouseHoverRowIndex)
                    {
                        if (row.GroupTextRect.Contains(e.Location))
                        {
                            if (!row.GroupTextHover)
                            {
                                row.GroupTextHover = true;
                                isSetChange = true;
                            }
                        }
                        else if (row.GroupIconRect.Contains(e.Location))
                        {
                            if (!row.GroupIconHover)
                            {
                                row.GroupIconHover = true;
                                isSetChange = true;
                            }
                        }
                        else if (row.ButtonMoreRect.Contains(e.Location))
                        {
                            if (!row.ButtonMoreHover)
                            {
                                row.ButtonMoreHover = true;
                                Cursor = Cursors.Hand;
                                isSetChange = true;
                            }
                        }
                        else if (row.ButtonTextRect.Contains(e.Location))
                        {
                            if (!row.ButtonMoreHover)
                            {
                                row.ButtonTextHover = true;
                                Cursor = Cursors.Hand;
                                isSetChange = true;
                            }
                        }
                        else
                        {
                            if (row.ButtonTextHover || row.ButtonMoreHover || row.GroupIconHover || row.GroupTextHover)
                            {
                                row.ButtonTextHover = false;
                                row.ButtonMoreHover = false;
                                row.GroupIconHover = false;
                                row.GroupTextHover = false;
                                Cursor = Cursors.Default;
                                isSetChange = true;
                            }
                        }
                    }
                    else
                    {
                        if (row.ButtonTextHover || row.ButtonMoreHover || row.GroupIconHover || row.GroupTextHover)
                        {
                            row.ButtonTextHover = false;
                            row.ButtonMoreHover = false;
                            row.GroupIconHover = false;
                            row.GroupTextHover = false;
                            Cursor = Cursors.Default;
                            isSetChange = true;
                        }
                    }

                    if (isSetChange)
                    {
                        InvalidateRow(row.Index);
                    }
                }
            }

            base.OnMouseMove(e);
        }

        /// <summary>
        /// Drops any press state and the hovered row (back to -2) and, when skMouseHoverResponse is
        /// set, repaints the row that was hovered.
        /// </summary>
        protected override void OnMouseLeave(EventArgs e)
        {
            ResetMouseDown();
            var oldIndex = mMouseHoverRowIndex;
            mMouseHoverRowIndex = -2;

            if (skMouseHoverResponse && oldIndex >= 0 && oldIndex < RowCount)
            {
                InvalidateRow(oldIndex);
            }

            if (mMouseHoverRowIndex >= 0 && RowCount > mMouseHoverRowIndex)
            {
                foreach (var row in mDictGroup.Values)
                {
                    if (row.Index == mMouseHoverRowIndex)
                    {
                        if (!row.ButtonTextHover && !row.ButtonMoreHover && !row.GroupIconHover)
                        {
                            break;
                        }

                        row.ButtonTextHover = false;
                        row.ButtonMoreHover = false;
                        row.GroupIconHover = false;
                        Cursor = Cursors.Default;
                        break;
                    }
                }
            }

            base.OnMouseLeave(e);
        }

        /// <summary>
        /// A drop ends the press, so the next move cannot start another drag.
        /// </summary>
        protected override void OnDragDrop(DragEventArgs drgevent)
        {
            ResetMouseDown();
            base.OnDragDrop(drgevent);
        }

        /// <summary>
        /// Clears the removed-row marker, so SetColumnHeadState does not undo the selection this
        /// click makes.
        /// </summary>
        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            mLastRomoveRowIndex = -1;
            var isCurrentFirst = false;
            var callBase = true;

            // A right click on a cell makes it current. If its row is not selected, only that row
            // is selected and the base handler is skipped, while a right click on a selected row
            // keeps a multi-row selection. mIsReselect then stops this press from starting a drag
            // or changing the selection on release.
            if (e.Button == MouseButtons.Right)
            {
                if (e.RowIndex >= 0 && e.ColumnIndex >= 0)
                {
                    if (null != FirstDisplayedCell)
                    {
                        if (FirstDisplayedCell.Selected)
                        {
                            isCurrentFirst = true;
                        }
                    }

                    ChangeCurrentCell(e.ColumnIndex, e.RowIndex, true, false, true);

                    if (!SelectedRows.Contains(Rows[e.RowIndex]))
                    {
                        ClearSelection();
                        Rows[e.RowIndex].Selected = true;
                        mIsReselect = true;
                        callBase = false;
                    }
                }
            }
            else if (e.Button == MouseButtons.Left && !mIsControlDown && !mIsShiftDown && !mIsAltDown && e.ColumnIndex >= 0 && e.RowIndex >= 0)
            {
                // A plain left press on a cell arms dragging, with three outcomes: in the
                // check-box column 0 the cell value flips and the base is skipped; on a row
                // already selected the cell gets MouseDown and the base is skipped, so a multi-row
                // selection survives until OnCellMouseUp; on an unselected row mIsReselect is set
                // and the base grid selects it.
                mMouseDown = true;

                if (null != FirstDisplayedCell)
                {
                    if (FirstDisplayedCell.Selected)
                    {
                        isCurrentFirst = true;
                    }
                }

                ChangeCurrentCell(e.ColumnIndex, e.RowIndex, true, false, true);

                if (mHasCheckBoxColumn && e.ColumnIndex == 0 && Columns[e.ColumnIndex] is skTableColumn)
                {
                    var cell = Rows.SharedRow(e.RowIndex).Cells[e.ColumnIndex];
                    cell.Value = !Convert.ToBoolean(cell.Value);
                    InvalidateCell(cell);
                    callBase = false;
                }
                else if (SelectedRows.Contains(Rows[e.RowIndex]))
                {
                    var cell = Rows.SharedRow(e.RowIndex).Cells[e.ColumnIndex];

                    if (cell is skTableCell)
                    {
                        (cell as skTableCell).MouseDown(e);
                    }

                    callBase = false;
                }
                else
                {
                    mIsReselect = true;
                }
            }

            if (callBase)
            {
                base.OnCellMouseDown(e);
            }

            // Runs the removals and sorts that were queued while ChangeCurrentCell was moving the
            // current cell.
            ApplyPendingRowChanges();

            // A full repaint follows when the first displayed cell was selected before the click,
            // or when the current row is the first displayed row.
            if (isCurrentFirst || CurrentRow != null && CurrentRow.Index == FirstDisplayedScrollingRowIndex)
            {
                Refresh();
            }
        }

        /// <summary>
        /// Ignores releases outside the rows, including the header, without calling the base.
        /// </summary>
        protected override void OnCellMouseUp(DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= RowCount)
            {
                return;
            }

            // A plain left click that did not reselect on press settles here: in a check-box grid,
            // column 0 flips the cell's Selected flag; any other cell becomes current and its row
            // alone stays selected, so clicking row 3 inside a selection of rows 2 to 5 leaves
            // only row 3.
            if (e.Button == MouseButtons.Left && !mIsControlDown && !mIsShiftDown && !mIsAltDown && !mIsReselect && e.ColumnIndex >= 0 && e.RowIndex >= 0)
            {
                if (mHasCheckBoxColumn && e.ColumnIndex == 0 && Columns[e.ColumnIndex].CellType == typeof(skTableCellCheckBox))
                {
                    var cell = Rows.SharedRow(e.RowIndex).Cells[e.ColumnIndex] as skTableCellCheckBox;
                    cell.Selected = !cell.Selected;
                    InvalidateCell(cell);
                }
                else
                {
                    try
                    {
                        ChangeCurrentCell(e.ColumnIndex, e.RowIndex, true, false, true);
                        ClearSelection();
                        Rows[e.RowIndex].Selected = true;
                    }
                    catch (Exception ex)
                    {
                        Common.LogException(ex.ToString());
                    }
                }
            }

            base.OnCellMouseUp(e);
        }

        /// <summary>
        /// Horizontal scrolling repaints every group row in DictGroup. Vertical scrolling repaints
        /// the row just past the last fully displayed one, clamped to the last row: first row 20
        /// with 15 rows displayed gives 35, or 29 in a 30-row grid.
        /// </summary>
        protected override void OnScroll(ScrollEventArgs e)
        {
            if (e.ScrollOrientation == ScrollOrientation.HorizontalScroll)
            {
                var s = DictGroup.Values.GetEnumerator();
                while (s.MoveNext())
                {
                    var group = s.Current;
                    InvalidateRow(group.Index);
                }
            }
            else
            {
                var lastIndex = DisplayedRowCount(false) + FirstDisplayedScrollingRowIndex;

                if (lastIndex >= Rows.Count)
                {
                    lastIndex = Rows.Count - 1;
                }

                if (lastIndex >= 0)
                {
                    RenewalCellData(lastIndex, 50);
                }
            }

            base.OnScroll(e);
        }

        /// <summary>
        /// Repaints one row, posting the call to the UI thread with BeginInvoke when it comes from
        /// another thread.
        /// </summary>
        private void RenewalCellData(int index, int interval)
        {
            if (InvokeRequired)
            {
                BeginInvoke(new Action(() =>
                {
                    InvalidateRow(index);
                }));
            }
            else
            {
                InvalidateRow(index);
            }
        }

        /// <summary>
        /// Removing before adding leaves the current ContextMenuStrip with a single subscription to
        /// mContextMenuStrip_Opening, even if this runs more than once for the same menu.
        /// </summary>
        protected override void OnContextMenuStripChanged(EventArgs e)
        {
            if (ContextMenuStrip != null)
            {
                ContextMenuStrip.Opening -= mContextMenuStrip_Opening;
            }

            base.OnContextMenuStripChanged(e);

            if (ContextMenuStrip != null)
            {
                ContextMenuStrip.Opening += mContextMenuStrip_Opening;
            }
        }

        /// <summary>
        /// Fills only the area being repainted with skBackgroundColor; the base background painting
        /// is not called here.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs e)
        {
            skGuiHelper.FillRect(e.Graphics, e.ClipRectangle, skBackgroundColor, true);
        }

        /// <summary>
        /// The background image is drawn after the grid's own background, so it covers it.
        /// </summary>
        protected override void PaintBackground(Graphics graphics, Rectangle clipBounds, Rectangle gridBounds)
        {
            base.PaintBackground(graphics, clipBounds, gridBounds);

            if (skBackgroundImage != null)
            {
                skGuiHelper.DrawImage(graphics, skBackgroundImage, 0, 0);
            }
        }

        /// <summary>
        /// Base painting comes first. With both skShowColumnHeader and skShowNoData on, an empty
        /// grid hides its headers unless skShowColumnHeaderWhenNoData is set, and a grid with rows
        /// shows them again. A change of visibility returns at once, leaving the no-data button to
        /// the next paint, which draws it over the client area.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            var g = e.Graphics;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.HighQuality;

            var rowCount = RowCount;

            if (mShowColumnHeader && mShowNoData)
            {
                if (rowCount == 0 && !mShowColumnHeaderWhenNoData)
                {
                    if (ColumnHeadersVisible)
                    {
                        ColumnHeadersVisible = false;
                        return;
                    }
                }
                else
                {
                    if (!ColumnHeadersVisible)
                    {
                        ColumnHeadersVisible = true;
                        return;
                    }
                }
            }

            if (mShowNoData && rowCount == 0)
            {
                skCellButton.DrawButton(g, pnlNoData, ClientRectangle);
            }
        }

        /// <summary>
        /// Finds what lies under the pointer. The menu is cancelled over a column header (row below
        /// 0, column 0 or more); when skShowMenuOnBlankRow is off it is also cancelled outside the
        /// columns with a row outside 0..Rows.Count-1, such as empty space where HitTest gives -1
        /// for both.
        /// </summary>
        private void mContextMenuStrip_Opening(object sender, CancelEventArgs e)
        {
            var p = PointToClient(Cursor.Position);
            var hit = HitTest(p.X, p.Y);

            if (hit == null || hit.RowIndex < 0 && hit.ColumnIndex >= 0)
            {
                e.Cancel = true;
                return;
            }

            if (!mShowMenuOnBlankRow && hit.ColumnIndex < 0)
            {
                if (hit.RowIndex < 0 || hit.RowIndex >= Rows.Count)
                {
                    e.Cancel = true;
                }
            }
        }

        /// <summary>
        /// Application.DoEvents first lets pending messages run, which may queue more entries. The
        /// queues are then copied and cleared; each queued row is deselected, moved off as the
        /// current row and removed, and afterwards each queued sort runs in the order it was
        /// requested.
        /// </summary>
        private void ApplyPendingRowChanges()
        {
            Application.DoEvents();
            SuspendLayout();

            var pendingRemove = mListRowRemove.ToArray();
            var pendingSort = mListColumnSort.ToArray();
            mListRowRemove.Clear();
            mListColumnSort.Clear();

            foreach (var row in pendingRemove)
            {
                try
                {
                    if (row.Selected)
                    {
                        row.Selected = false;
                    }

                    MoveCurrentRowBeforeRemove(row);
                    Rows.Remove(row);
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString(), "ApplyPendingRowChanges_Remove");
                }
            }

            foreach (var sort in pendingSort)
            {
                try
                {
                    Sort(sort.Key, sort.Value);
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString(), "ApplyPendingRowChanges_Sort");
                }
            }

            ResumeLayout();
            // Both queues are emptied before their entries are tried, so a nested call does not
            // see them again. A failed entry is logged and dropped; it is not retried.
            mListColumnSort.Clear();
            mListRowRemove.Clear();
        }

        /// <summary>
        /// When the row to remove is current, the row above becomes current (index 5 moves to 4;
        /// index 0 stays 0) through SetCurrentRow, which steps past hidden rows.
        /// </summary>
        private void MoveCurrentRowBeforeRemove(skTableRow row)
        {
            if (CurrentRow == row)
            {
                var index = row.Index - 1;
                if (index < 0)
                {
                    index = 0;
                }

                if (index >= 0 && index < RowCount)
                {
                    SetCurrentRow(index);
                }
            }
        }

        /// <summary>
        /// While ChangeCurrentCell is inside SetCurrentCellAddressCore, the sort is queued for
        /// ApplyPendingRowChanges, since DataGridView rejects such changes during a current-cell
        /// change; otherwise it sorts at once.
        /// </summary>
        public void AddSortColumn(skTableColumn column, ListSortDirection direct)
        {
            if (mIsOnCurrentCellChanging)
            {
                mListColumnSort.Add(new KeyValuePair<skTableColumn, ListSortDirection>(column, direct));
                return;
            }

            Sort(column, direct);
        }

        /// <summary>
        /// Same rule for removal; a failure while removing at once is swallowed.
        /// </summary>
        public void AddRemoveRow(skTableRow row)
        {
            try
            {
                if (mIsOnCurrentCellChanging)
                {
                    mListRowRemove.Add(row);
                }
                else
                {
                    MoveCurrentRowBeforeRemove(row);
                    Rows.Remove(row);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Sets mIsOnCurrentCellChanging for the whole move, so AddSortColumn and AddRemoveRow
        /// queue their work. Out-of-range indexes move nothing and only clear mCurrentCell; errors
        /// are logged, and the flag is lowered in every case.
        /// </summary>
        private void ChangeCurrentCell(int columnIndex, int rowIndex, bool setAnchorCellAddress, bool validateCurrentCell, bool throughMouseClick)
        {
            mIsOnCurrentCellChanging = true;

            try
            {
                if (columnIndex > -1 && columnIndex < ColumnCount && rowIndex > -1 && rowIndex < RowCount)
                {
                    SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick);
                }
                else
                {
                    mCurrentCell = null;
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "ChangeCurrentCell");
            }

            mIsOnCurrentCellChanging = false;
        }

        /// <summary>
        /// Picks the first visible column in Columns order, or 0 if none is visible, and delegates;
        /// errors are swallowed.
        /// </summary>
        public void SetCurrentRow(int rowIndex)
        {
            try
            {
                var columnIndex = 0;

                foreach (DataGridViewColumn column in Columns)
                {
                    if (column.Visible)
                    {
                        columnIndex = column.Index;
                        break;
                    }
                }

                SetCurrentRow(rowIndex, columnIndex);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Moves the current row to rowIndex or the nearest visible row, searching down first and
        /// then up. With rows 3 and 4 hidden and row 5 visible, 3 gives 5; if every row from 3 on
        /// is hidden and row 2 is visible, it gives 2. Out-of-range indexes or an all-hidden grid
        /// change nothing.
        /// </summary>
        public void SetCurrentRow(int rowIndex, int columnIndex)
        {
            try
            {
                if (columnIndex > -1 && columnIndex < ColumnCount && rowIndex > -1 && rowIndex < RowCount)
                {
                    var visibleIndex = -1;

                    if (Rows[rowIndex].Visible)
                    {
                        visibleIndex = rowIndex;
                    }
                    else
                    {
                        for (var i = rowIndex; i <= RowCount - 1; i++)
                        {
                            if (Rows[i].Visible)
                            {
                                visibleIndex = i;
                                break;
                            }
                        }

                        if (visibleIndex == -1)
                        {
                            for (var i = rowIndex - 1; i >= 0; i--)
                            {
                                if (Rows[i].Visible)
                                {
                                    visibleIndex = i;
                                    break;
                                }
                            }
                        }
                    }

                    if (visibleIndex >= 0)
                    {
                        // If that row is already current it is reselected and OnCurrentCellChanged
                        // is raised again; otherwise all other selection is cleared, that cell is
                        // selected and it becomes current.
                        if (CurrentRow != null && CurrentRow.Index == visibleIndex)
                        {
                            Rows[visibleIndex].Selected = true;
                            OnCurrentCellChanged(EventArgs.Empty);
                        }
                        else
                        {
                            ClearSelection(columnIndex, visibleIndex, true);
                            ChangeCurrentCell(columnIndex, visibleIndex, false, false, false);
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // The finally block runs queued removals and sorts even when the move failed.
                ApplyPendingRowChanges();
            }
        }

        /// <summary>
        /// Repaints a row given by reference, looking up its index first.
        /// </summary>
        public void InvalidateRowByRow(DataGridViewRow row)
        {
            InvalidateRow(Rows.IndexOf(row));
        }

        #region private

        /// <summary>
        /// Mirrors whether IsSuspendLayout holds a layout suspension.
        /// </summary>
        protected bool mSuspendLayout;

        /// <summary>
        /// Byte multipliers for sorting size texts in button columns; ONEGB works out to
        /// 1,073,741,824, which still fits in int before it is stored as long.
        /// </summary>
        protected const long ONEKB = 1024;

        protected const long ONEMB = 1024 * 1024;

        protected const long ONEGB = 1024 * 1024 * 1024;

        /// <summary>
        /// Set when a check-box column is added and cleared when any skTableColumn is removed; it
        /// gates the column-0 toggles in OnCellMouseDown and OnCellMouseUp and the header layout in
        /// DrawSelectAllButton.
        /// </summary>
        protected bool mHasCheckBoxColumn;

        /// <summary>
        /// True from a plain left press on a cell until ResetMouseDown; OnMouseMove needs it to
        /// raise ItemDrag.
        /// </summary>
        protected bool mMouseDown;

        /// <summary>
        /// Press point of the last plain left mouse down; Point.Empty after a reset.
        /// </summary>
        protected Point mMouseDownLocation;

        /// <summary>
        /// Modifier state at the last press, read by the cell mouse handlers; Control excludes
        /// Control+Alt.
        /// </summary>
        protected bool mIsControlDown;

        protected bool mIsShiftDown;

        protected bool mIsAltDown;

        /// <summary>
        /// Set when a press changed the selection (a right click on an unselected row, or a left
        /// press on an unselected row); it blocks the drag start and the selection change on
        /// release.
        /// </summary>
        protected bool mIsReselect;

        /// <summary>
        /// -1 for none, -2 right after rows were added, 0 or more for the index of the last removed
        /// row; read by SetColumnHeadState.
        /// </summary>
        protected int mLastRomoveRowIndex;

        /// <summary>
        /// Index of the hovered row, -2 for none.
        /// </summary>
        protected int mMouseHoverRowIndex;

        protected bool mMouseHoverResponse;

        protected bool mShowNoData = true;

        // ReSharper disable once InconsistentNaming
        protected skCellButton pnlNoData;

        /// <summary>
        /// Group header rows by key, as kept by AddGroup and RemoveGroupItem.
        /// </summary>
        protected Dictionary<string, skTableRow> mDictGroup = new Dictionary<string, skTableRow>();

        protected bool mCanResponse = true;

        protected bool mGroupVisible = true;

        /// <summary>
        /// True only while ChangeCurrentCell runs.
        /// </summary>
        protected bool mIsOnCurrentCellChanging;

        /// <summary>
        ///     删除行
        /// </summary>
        protected List<skTableRow> mListRowRemove = new List<skTableRow>();

        /// <summary>
        ///     排序
        /// </summary>
        protected List<KeyValuePair<skTableColumn, ListSortDirection>> mListColumnSort = new List<KeyValuePair<skTableColumn, ListSortDirection>>();

        /// <summary>
        ///     当用户右击不在item的地方是否显示菜单
        /// </summary>
        protected bool mShowMenuOnBlankRow;

        /// <summary>
        ///     菜单按钮菜单提示
        /// </summary>
        protected ContentAlignment mToolTipAlign = ContentAlignment.TopRight;

        protected bool mShowColumnHeader = true;

        protected bool mShowColumnHeaderWhenNoData;

        /// <summary>
        ///     是否可分组
        /// </summary>
        protected bool mShowGroup = true;

        /// <summary>
        /// 分组高度
        /// </summary>
        protected int mGroupHeight = 24;

        /// <summary>
        ///     组列表
        /// </summary>
        protected Dictionary<string, skTableRow> mGroups = new Dictionary<string, skTableRow>();

        protected Color mBackgroundColor = Color.White;

        protected Image mBackgroundImage;

        protected Color mRowBackgroundColor = Color.FromArgb(247, 247, 247);

        protected Color mRowBackgroundColorSingle = Color.FromArgb(250, 251, 252);

        protected Color mRowBackgroundColorSelected = Color.FromArgb(224, 241, 255);

        protected Color mGroupBackgroundColor = Color.Empty;

        protected Color mGridColor = Color.Empty;

        protected Color mColumnBackgroundColor = Color.Empty;

        protected Color mColumnBackgroundColorHover = Color.FromArgb(217, 235, 249);

        /// <summary>
        /// Set to null when ChangeCurrentCell gets an index outside the grid.
        /// </summary>
        internal skTableCell mCurrentCell;

        internal skTableCell mMouseDownCell;

        internal skCellButton mMouseDownCellButton;

        /// <summary>
        /// The cell button whose tooltip shows now, so moving within it does not show it again.
        /// </summary>
        internal skCellButton CurrentCellButton;

        /// <summary>
        /// The cell whose tooltip shows now.
        /// </summary>
        internal skTableCell CurrentToolTipCell;

        #endregion
    }
}
