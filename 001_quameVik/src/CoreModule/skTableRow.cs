/*
 * Models a grid row that acts either as a group header or as an ordinary item, plus a comparer
 * that sorts such rows. A header registers itself in the owning skTableView's DictGroup under its
 * GroupKey and keeps its members in Items. Assigning an item's Group takes the item out of the old
 * group's Items and moves it in the grid so it sits directly below its header's other members.
 * Group headers paint themselves: background, optional icon, text with a visible-member count, a
 * right-hand button text and a small downward triangle, and each paint stores the drawn rectangles
 * in public fields. skTableRowComparer orders groups by GroupSortIndex then GroupText and keeps
 * each header ahead of its members. Members of one group are compared by a column's text, with
 * size units, dashed dates and integers read as numbers.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary> 
    /// 对象行
    /// </summary>
    public  class skTableRow : DataGridViewRow
    {

        /// <summary>
        /// 没有节点里数据时，是否显示分组
        /// </summary>
        public bool ShowGroupIfNoItem;

        /// <summary>
        /// 根据该属性执行模糊搜索
        /// </summary>
        /// <returns></returns>
        public string Name;
        /// <summary>
        ///组扩展边框
        /// </summary>
        public Padding GroupPadding;

        protected bool mIsGroup;
        /// <summary>
        /// 控制行是否时分组
        /// </summary>
        /// <returns></returns>
        public bool IsGroup {
            get {
                return mIsGroup;
            }
            // SetGroupIndex with no argument treats the empty key as the old one: it drops the
            // empty-key entry only if it points at this row, then adds or removes this row under
            // its current GroupKey.
            set {
                mIsGroup = value;
                SetGroupIndex();
            }
        }
        protected string mGroupKey;
        /// <summary>
        /// 当前分类Key（默认为空时分类“其它分类”)
        /// </summary>
        /// <returns></returns>
        public string GroupKey {
            get {
                return mGroupKey;
            }
            set {
                // The previous key is kept so the entry under it can be dropped before this row is
                // registered under the new key; like IsGroup, this records nothing while the row
                // is outside an skTableView.
                string k = mGroupKey;
                mGroupKey = value;
                SetGroupIndex(k);
            }
        }

        /// <summary>
        /// 当前分类文字
        /// </summary>
        public string GroupText;

        public skTableRow mGroup ;

        /// <summary>
        /// 所属分类
        /// </summary>
        /// <returns></returns>
        public skTableRow Group {
            get {
                return mGroup;
            }
            set {
                // An empty key stands for "had no group"; if DictGroup also holds a row under the
                // empty key, that entry is the one looked up.
                string k = "";
                if (mGroup != null) {
                    k = mGroup.GroupKey;
                }
                mGroup = value;
                // Order matters: SetIndex first takes the row out of the old group's Items and
                // moves it under the new group, then the key table is updated.
                SetIndex(k);
                SetGroupIndex(k);
            }
        }

        /// <summary>
        /// Null when the row is not in a grid or its grid is not an skTableView; the methods below
        /// that touch DictGroup or Rows return early in that case.
        /// </summary>
        protected skTableView Table {
            get {
                return this.DataGridView as skTableView;
            }
        }

        /// <summary>
        /// 分析组排序
        /// </summary>
        public int GroupSortIndex;

        /// <summary>
        ///  添加其他类型数据存储
        /// </summary>
        public object TagEx;

        /// <summary>
        /// Every row gets an empty Items list and the header defaults: icon on the left before the
        /// text, count shown, button shown, and a 10 by 5 blue triangle kept 5 pixels from the
        /// button text.
        /// </summary>
        public skTableRow()
        {
            Name = string.Empty;
            GroupPadding = Padding.Empty;
            mGroupKey = string.Empty;
            GroupText = string.Empty;
            Items = new List<skTableRow>();
            GroupBackgoundColor = Color.FromArgb(232, 236, 242);
            GroupIconAlign = skImageAlignment.Left;
            GroupIconSize = Size.Empty;
            GroupIconBeforeText = true;
            ShowGroupCount = true;
            GroupIconRect = Rectangle.Empty;
            GroupTextFont = MyFont.DefaultFont;
            GroupTextColor = Color.Black;
            GroupTextColorHover = Color.Empty;
            GroupTextAlign = ContentAlignment.MiddleLeft;
            GroupTextRect = Rectangle.Empty;
            ShowButton = true;
            ButtonText = string.Empty;
            ButtonTextFont = MyFont.DefaultFontCell;
            ButtonTextFontHover = MyFont.CreateFont(MyFont.DefaultFontCell, false, true);
            ButtonTextColor = Color.Black;
            ButtonTextColorHover = Color.Empty;
            ButtonTextAlign = ContentAlignment.MiddleRight;
            ButtonTextRect = Rectangle.Empty;
            ButtonMoreSize = new Size(10, 5);
            ButtonMoreColor = Color.Blue;
            ButtonMoreColorHover = Color.Empty;
            ButtonPlaceMore = 5;
            ButtonMoreRect = Rectangle.Empty;
        }

        /// <summary>
        /// 排除
        /// </summary>
        private void SetGroupIndex(string pOldKey = "") {
            // Until the row is in an skTableView nothing is recorded, so flagging a header before
            // it joins the table leaves it without a DictGroup entry from these setters.
            if (this.Table == null) {
                return;
            }
            // An old-key entry is removed only when it points at this row, so renaming or
            // unflagging one header leaves another header's registration in place.
            if (Table.DictGroup.ContainsKey(pOldKey) && Table.DictGroup[pOldKey] == this) {
                Table.DictGroup.Remove(pOldKey);
            }
            // The indexer overwrites, so a second header with the same GroupKey replaces the first in
            // DictGroup.
            if (mIsGroup) {
                Table.DictGroup[GroupKey] = this;
            } else if (Table.DictGroup.ContainsKey(GroupKey) && Table.DictGroup[GroupKey] == this) {
                Table.DictGroup.Remove(GroupKey);
            }
        }

        /// <summary>
        /// Detaches this row from the Items of the group registered under pOldKey. If the row then
        /// has a Group, it moves in the grid to the slot just after that group's members; a
        /// rowIndex below 0 means that slot is computed here.
        /// </summary>
        private void SetIndex(string pOldKey = "",int rowIndex=-1)
        {
            skTableView m_Table = this.Table;
            if (m_Table==null) {
                return;
            }
            if (m_Table.DictGroup.ContainsKey(pOldKey)) {
                skTableRow m_parentRow = m_Table.DictGroup[pOldKey];
                if (m_parentRow.Items.Contains(this)) {
                    m_parentRow.Items.Remove(this);
                }
            }
            if (this.Group == null) {
                return;
            }
            bool m_Above = false;
            if (rowIndex<0) {
                // Recorded before removal: a row above its header shifts the header and its
                // members up by one once it is taken out, so the target is decremented later.
                m_Above = this.Index >= 0 && this.Index < this.Group.Index;
                // The target slot is the header index plus the member count, plus one when this
                // row is not yet a member. Example: a header at 4 with members at 5 and 6, and
                // this row not in Items, gives 4 + 2 + 1 = 7, just past the last member.
                rowIndex = this.Group.Index + this.Group.Items.Count;
                if (!this.Group.Items.Contains(this)) {
                    rowIndex++;
                }
            }
            // With the row already in Items, a header at 4 and members at 5 to 7 with this row at
            // 7 give 4 + 3 = 7, so a row already last in its group stays put.
            if (this.Index == rowIndex) {
                return;
            }
            // Rows.Insert rejects a row that already belongs to a grid, so the row is taken out
            // first.
            if (m_Table.Rows.Contains(this)) {
                m_Table.Rows.Remove(this);
            }
            // Example of the shift: row at 2, header at 4, with this row plus one member in Items,
            // gives target 4 + 2 = 6. Removing the row moves the header to 3 and the member to 4,
            // so 6 - 1 = 5 lands right after the member.
            if (m_Above) {
                rowIndex--;
            }
            // Clamped so Insert is never given an index past the end of Rows.
            if (rowIndex > m_Table.Rows.Count) {
                rowIndex = m_Table.Rows.Count;
            }
            m_Table.Rows.Insert(rowIndex, this);


        }

        public List<skTableRow> Items;

        /// <summary>
        /// 分类中含有的个数
        /// </summary>
        public int ItemCount {
            // Counts only visible members. As a side effect, a group header with no visible
            // members hides itself unless ShowGroupIfNoItem is set, and since Paint reads this for
            // the count text, painting a header can hide it.
            get {
                int m_count = 0;
                for (int i = Items.Count - 1; i >= 0; i--) {
                    if (Items[i].Visible) {
                        m_count += 1;
                    }
                }
                if (!ShowGroupIfNoItem && m_count == 0 && IsGroup) {
                    this.Visible = false;
                }
                return m_count;
            }

        }

        /// <summary>
        /// 分类背景色
        /// </summary>
        public Color GroupBackgoundColor;

        /// <summary>
        /// 分类图标
        /// </summary>
        public Image GroupIcon ;
        /// <summary>
        /// 分类图标状态
        /// </summary>
        public skImageState GroupIconState;

        /// <summary>
        /// 图标对齐方式
        /// </summary>
        public skImageAlignment GroupIconAlign;

        /// <summary>
        /// 图标显示尺寸
        /// </summary>
        public Size GroupIconSize;

        /// <summary>
        /// 文字显示在指定位置
        /// </summary>
        public int GroupIconPlaceText;

        /// <summary>
        /// 图标显示在文字前面
        /// </summary>
        public bool GroupIconBeforeText;

        /// <summary>
        /// 是否显示分类统计个数
        /// </summary>
        public bool ShowGroupCount;

        /// <summary>
        /// 图标是否是鼠标移动上去的
        /// </summary>
        public bool GroupIconHover;

        /// <summary>
        /// 分类组图标矩形区域
        /// </summary>
        public Rectangle GroupIconRect;

        /// <summary>
        /// 分类组文字字体
        /// </summary>
        public Font GroupTextFont;

        /// <summary>
        /// 分类组文字颜色
        /// </summary>
        public Color GroupTextColor;

        /// <summary>
        /// 分类组文字颜色鼠标悬浮
        /// </summary>
        public Color GroupTextColorHover;

        /// <summary>
        /// 分类组文字对齐方式
        /// </summary>
        public ContentAlignment GroupTextAlign;

        /// <summary>
        /// 分类组文字矩形区域
        /// </summary>
        public Rectangle GroupTextRect;

        /// <summary>
        /// 分类组文字是否是鼠标移动上去的
        /// </summary>
        public bool GroupTextHover;

        /// <summary>
        /// 是否显示按钮文字或图标
        /// </summary>
        public bool ShowButton;

        /// <summary>
        /// 按钮文字
        /// </summary>
        public string ButtonText;

        /// <summary>
        /// 按钮文字字体
        /// </summary>
        public Font ButtonTextFont;

        /// <summary>
        /// 按钮文字字体鼠标悬浮字体
        /// </summary>
        public Font ButtonTextFontHover;

        /// <summary>
        /// 按钮文字颜色
        /// </summary>
        public Color ButtonTextColor;

        /// <summary>
        /// 按钮文字颜色鼠标悬浮
        /// </summary>
        public Color ButtonTextColorHover;

        /// <summary>
        /// 按钮文字对齐方式
        /// </summary>
        public ContentAlignment ButtonTextAlign;

        /// <summary>
        /// 按钮文字矩形区域
        /// </summary>
        public Rectangle ButtonTextRect;

        /// <summary>
        /// 按钮文字是否是鼠标悬浮
        /// </summary>
        public bool ButtonTextHover;

        /// <summary>
        /// 是否显示更多
        /// </summary>
        public bool ShowButtonMore;

        /// <summary>
        /// 分析按钮三角形大小
        /// </summary>
        public Size ButtonMoreSize;

        /// <summary>
        /// 分析按钮三角形颜色
        /// </summary>
        public Color ButtonMoreColor;

        /// <summary>
        /// 分析按钮三角形颜色鼠标悬浮
        /// </summary>
        public Color ButtonMoreColorHover;

        /// <summary>
        /// “更多”显示在【ButtonTextRect】的左边
        /// </summary>
        public int ButtonPlaceMore;

        /// <summary>
        /// 按钮文字矩形区域
        /// </summary>
        public Rectangle ButtonMoreRect;

        public bool ButtonMoreHover;

        /// <summary>
        /// 添加数据
        /// </summary>
        /// <param name="row"></param>
        public void Add(skTableRow row)
        {
            // A row already in Items is ignored, so adding it twice does not move it again.
            if (Items.Contains(row))
            {
                return;
            }
            // Membership is added before Group is set, so the slot computed in SetIndex already
            // counts this row and no extra one is added.
            Items.Add(row);
            row.Group = this;
            SetIndex();
        }

        /// <summary>
        /// 删除数据
        /// </summary>
        /// <param name="row"></param>
        public void Remove(skTableRow row) {
            if (!Items.Contains(row))
            {
                return;
            }
            // Clearing Group removes the links only; the row keeps its grid position because
            // SetIndex stops once Group is null.
            Items.Remove(row);
            row.Group = null;
        }

        /// <summary>
        /// 清除数据
        /// </summary>
        public void Clear() {
            foreach (skTableRow item in Items)
            {
                item.Group = null;
            }
            Items.Clear();
        }

        /// <summary>
        /// 设置是显示
        /// </summary>
        /// <returns></returns>
        public override bool Visible
        {
            get
            {
                return base.Visible;
            }
            set {
                // Assignments are dropped while the row is outside a grid.
                if (this.DataGridView == null) {
                    return;
                }
                skTableView m_Table = this.Table;
                if (m_Table != null) {
                    // When the table has skGroupVisible off, a header is forced hidden whatever
                    // value is assigned; item rows keep the assigned value.
                    if (!m_Table.skGroupVisible && IsGroup)
                    {
                        base.Visible = false;
                        return;
                   }
                }
                 

                base.Visible = value;
            }
        }


        /// <summary>
        /// 绘制箭头
        /// </summary>
        /// <param name="g">封装 GDI+ 绘图图面</param>
        /// <param name="rectMore">绘制矩形</param>
        /// <param name="fillCorlor">绘制颜色</param>
        protected virtual void DrawSort(Graphics g, Rectangle rectMore, Color fillCorlor) {
            // Builds a downward triangle from the top edge to the bottom midpoint, e.g. a 10 by 5
            // rect at (0,0) gives corners (0,0), (10,0) and (5,5); it is outlined, then filled in
            // the same colour.
            GraphicsPath pointPath = new GraphicsPath();
            pointPath.AddLine(new PointF(rectMore.Left, rectMore.Top), new PointF(rectMore.Right, rectMore.Top));
            pointPath.AddLine(new PointF(rectMore.Right, rectMore.Top), new PointF(rectMore.Left+rectMore.Width/2, rectMore.Bottom));
            pointPath.AddLine(new PointF(rectMore.Left, rectMore.Top), new PointF(rectMore.Left+rectMore.Width/2, rectMore.Bottom));
            skGuiHelper.DrawPath(g, pointPath, fillCorlor, 1, null, DashStyle.Dash);
            skGuiHelper.FillPath(g, pointPath, fillCorlor);
            pointPath.Dispose();
        }

        protected override void Paint(Graphics g, Rectangle clipBounds, Rectangle rowBounds, int rowIndex, DataGridViewElementStates rowState, bool isFirstDisplayedRow, bool isLastVisibleRow)
        {
            if (!mIsGroup)
            {
                // A painted item re-shows its header, so a header that ItemCount hid while it had
                // no visible members comes back once a member is drawn.
                if (Group != null) {
                    if (!Group.Visible)
                    {
                        Group.Visible = true;
                    }
                }
                base.Paint(g, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow);
                return;
            }
            // The background is filled one pixel past the row's top and left edges across the full
            // row width, ignoring GroupPadding.
            Rectangle groupBound = new Rectangle(rowBounds.Left - 1, rowBounds.Top - 1, rowBounds.Width + 1, rowBounds.Height + 1);

            skGuiHelper.FillRect(g, groupBound, GroupBackgoundColor, true);

            int left = rowBounds.Left + GroupPadding.Left;
            int top = rowBounds.Top + GroupPadding.Top;
            int height = rowBounds.Height - GroupPadding.Vertical;
            int controlWidth= rowBounds.Width - GroupPadding.Horizontal;
            // The count comes from ItemCount, e.g. GroupText "Docs" with three visible members
            // draws "Docs(3)".
            string groupText = GroupText + (this.ShowGroupCount ? string.Format("({0})", ItemCount) : "");
            Size textSize = skGuiHelper.MeasureString(g, groupText, GroupTextFont);

            // The hover colour applies when either the text or the icon is hovered and
            // GroupTextColorHover is set; Color.Empty means fall back to the normal colour.
            Color tempTextColor = (this.GroupTextHover || this.GroupIconHover) && GroupTextColorHover != Color.Empty ? GroupTextColorHover : GroupTextColor;

            // 绘制分组名字
            GroupTextRect = new Rectangle(left, top, textSize.Width, height);
            // 初始化矩形位置
            if (!GroupIconSize.IsEmpty)//判断是否设置图片显示
            {
                //图片水平位置偏移
                if (GroupIconAlign.ToString().Contains("Horizontal"))
                {
                    // Applied when the alignment's name contains "Horizontal", this centres icon,
                    // gap and text as one block: width 200, gap 4, text 60 and icon 16 shift the
                    // start by (200 - 4 - 60 - 16) / 2 = 60.
                    left = left + (controlWidth - GroupIconPlaceText - textSize.Width - GroupIconSize.Width) / 2;
                }
                // 图片
                GroupIconRect = new Rectangle(left, top + (height - GroupIconSize.Height) / 2, GroupIconSize.Width, GroupIconSize.Height);
                // 修改文字矩形
                GroupTextRect = new Rectangle(GroupIconRect.Right + GroupIconPlaceText, top, textSize.Width, height);
                skGuiHelper.DrawImage(g, GroupIconRect, skSplit.Empty, GroupIcon, true, (GroupIconHover || GroupTextHover) ? skMouseState.Hover : skMouseState.normal, GroupIconState);
            }
            skGuiHelper.DrawString(g, groupText, tempTextColor, GroupTextFont, this.GroupTextRect);
            if (!ShowButton)
            {
                return;
            }

            // The button area runs from the end of the group text to the right padding edge.
            int right = rowBounds.Right - GroupPadding.Right;

            //工具矩形初始化
            Rectangle buttonRect = new Rectangle(GroupTextRect.Right, GroupTextRect.Top, right - GroupTextRect.Right, GroupTextRect.Height);
            if (ShowButtonMore)
            {

                // The triangle slot sits at the far right of the button area and spans the whole
                // row height; the arrow itself is centred vertically inside it.
                ButtonMoreRect = new Rectangle(buttonRect.Right - ButtonMoreSize.Width, buttonRect.Top, ButtonMoreSize.Width, rowBounds.Height);
                Color tempCorlor = (ButtonMoreHover) && ButtonMoreColorHover != Color.Empty ? ButtonMoreColorHover : ButtonMoreColor;

                //绘制"箭头"
                Rectangle rectMore = new Rectangle(ButtonMoreRect.Left, ButtonMoreRect.Top + (ButtonMoreRect.Height - ButtonMoreSize.Height) / 2, ButtonMoreSize.Width, ButtonMoreSize.Height);
                // After the arrow is drawn, the button text area is cut back to end
                // ButtonPlaceMore pixels before the triangle slot.
                DrawSort(g, rectMore, tempCorlor);

                // 重新初始化
                buttonRect = new Rectangle(buttonRect.Left, buttonRect.Top, ButtonMoreRect.Left - buttonRect.Left - ButtonPlaceMore, buttonRect.Height);
            }
            else
            {
                // Reset when the triangle is off, so the stored rectangle keeps no area from an
                // earlier paint.
                ButtonMoreRect = Rectangle.Empty;
            }
            Size buttonSize = skGuiHelper.MeasureString(g, ButtonText, ButtonTextFont);
            // The button text is measured, then right-aligned and vertically centred in what is
            // left of the button area, and its rectangle is stored like the others.
            ButtonTextRect = new Rectangle(buttonRect.Right - buttonSize.Width, buttonRect.Top + (buttonRect.Height - buttonSize.Height) / 2, buttonSize.Width, buttonSize.Height);
            Color tempButtonCorlor = (ButtonTextHover) && ButtonTextColorHover != Color.Empty ? ButtonTextColorHover : ButtonTextColor;
            skGuiHelper.DrawString(g, ButtonText, tempButtonCorlor, ButtonTextHover ? ButtonTextFontHover : ButtonTextFont, ButtonTextRect, ButtonTextAlign);

        }
    }

    /// <summary>
    /// Orders rows so whole group blocks sort by their headers and each header precedes its
    /// members; m_IsDesc flips every result except a header compared with its own member.
    /// </summary>
    public  class skTableRowComparer : IComparer<skTableRow>
    {
        private skTableView m_Table;
        private DataGridViewColumn m_Column;
        private bool m_IsDesc;
        /// <summary>
        /// The column chosen by name supplies the cell text compared between members of the same
        /// group.
        /// </summary>
        public skTableRowComparer(skTableView table, string columnName, bool isDesc)
        {
            m_Table = table;
            m_Column = table.Columns[columnName];
            m_IsDesc = isDesc;
        }

        public int Compare(skTableRow x, skTableRow y)
        {
            int result = 0;

            // With no table, every pair compares equal.
            if (m_Table != null)
            {
                if (x.IsGroup && y.IsGroup)
                {
                    // Ties on GroupSortIndex fall back to GroupText order; sort indexes 2 and 5
                    // give 2 - 5 = -3, so the first header comes first.
                    if (x.GroupSortIndex == y.GroupSortIndex)
                    {
                        result = string.Compare(x.GroupText, y.GroupText);
                    }
                    else
                    {
                        result = x.GroupSortIndex - y.GroupSortIndex;
                    }
                    if (m_IsDesc)
                    {
                        result = result * -1;
                    }
                }
                else if (x.IsGroup)
                {
                    // A header compared with one of its own members returns -1, and this is not
                    // flipped for descending, so headers stay on top of their block in both
                    // directions.
                    if (x.GroupKey == y.GroupKey)
                    {
                        result = -1;
                    }
                    else
                    {
                        // Otherwise the member is ranked by its own group's header, fetched from
                        // Groups by its GroupKey.
                        skTableRow m_GroupRowY = m_Table.Groups[y.GroupKey];
                        if (x.GroupSortIndex == m_GroupRowY.GroupSortIndex)
                        {
                            result = string.Compare(x.GroupText, m_GroupRowY.GroupText);
                        }
                        else
                        {
                            result = x.GroupSortIndex - m_GroupRowY.GroupSortIndex;
                        }
                        if (m_IsDesc)
                        {
                            result = result * -1;
                        }
                    }
                }
                else if (y.IsGroup)
                {
                    // Mirror of the branch above: a member sorts after its own header.
                    if (x.GroupKey == y.GroupKey)
                    {
                        result = 1;
                    }
                    else
                    {
                        skTableRow m_GroupRowX = m_Table.Groups[x.GroupKey];
                        if (m_GroupRowX.GroupSortIndex == y.GroupSortIndex)
                        {
                            result = string.Compare(m_GroupRowX.GroupText, y.GroupText);
                        }
                        else
                        {
                            result = m_GroupRowX.GroupSortIndex - y.GroupSortIndex;
                        }
                        if (m_IsDesc)
                        {
                            result = result * -1;
                        }
                    }
                }
                else if (x.GroupKey != y.GroupKey)
                {

                    // Members of different groups are ordered by their groups' headers, so whole
                    // blocks move together.
                    skTableRow m_GroupRowX = m_Table.Groups[x.GroupKey];
                    skTableRow m_GroupRowY = m_Table.Groups[y.GroupKey];
                    if (m_GroupRowX.GroupSortIndex == m_GroupRowY.GroupSortIndex)
                    {
                        result = string.Compare(m_GroupRowX.GroupText, m_GroupRowY.GroupText);
                    }
                    else
                    {
                        result = m_GroupRowX.GroupSortIndex - m_GroupRowY.GroupSortIndex;
                    }
                    if (m_IsDesc)
                    {
                        result = result * -1;
                    }
                }
                else
                {
                    // Same group: the cell text is read from the column's skTableCell.
                    string xValue = (x.Cells[m_Column.Index] as skTableCell).skText;
                    string yValue = (y.Cells[m_Column.Index] as skTableCell).skText;
                    // -1 marks a value without a size unit; a size parsed to 0 or more takes the
                    // numeric branch below.
                    long xLong = -1;
                    long yLong = -1;
                    // GB, MB and KB are tested before B because each of them also ends with B; a
                    // value of 2 from Val with an MB suffix becomes 2 * 1024 * 1024 = 2097152
                    // bytes.
                    if (xValue.EndsWith("GB"))
                    {
                        xLong = Convert.ToInt64((CoreFoundation.Conversion.Val(xValue) * 1024 * 1024 * 1024));
                    }
                    else if (xValue.EndsWith("MB"))
                    {
                        xLong = Convert.ToInt64((CoreFoundation.Conversion.Val(xValue) * 1024 * 1024));
                    }
                    else if (xValue.EndsWith("KB"))
                    {
                        xLong = Convert.ToInt64((CoreFoundation.Conversion.Val(xValue) * 1024));
                    }
                    else if (xValue.EndsWith("B"))
                    {
                        xLong = Convert.ToInt64(CoreFoundation.Conversion.Val(xValue));
                    }

                    if (yValue.EndsWith("GB"))
                    {
                        yLong = Convert.ToInt64((CoreFoundation.Conversion.Val(yValue) * 1024 * 1024 * 1024));
                    }
                    else if (yValue.EndsWith("MB"))
                    {
                        yLong = Convert.ToInt64((CoreFoundation.Conversion.Val(yValue) * 1024 * 1024));
                    }
                    else if (yValue.EndsWith("KB"))
                    {
                        yLong = Convert.ToInt64((CoreFoundation.Conversion.Val(yValue) * 1024));
                    }
                    else if (yValue.EndsWith("B"))
                    {
                        yLong = Convert.ToInt64(CoreFoundation.Conversion.Val(yValue));
                    }


                    // Values are compared as byte counts only when both sides carry a size unit; a
                    // side without a unit drops through to the later tests.
                    if (xLong >= 0 && yLong >= 0)
                    {
                        if (xLong > yLong)
                        {
                            result = 1;
                        }
                        else if (xLong == yLong)
                        {
                            result = 0;
                        }
                        else
                        {
                            result = -1;
                        }
                    }
                    else if (m_Column != null && m_Column.Name.Contains("Date"))
                    {
                        // For columns whose name contains Date, dashes are removed and the digits
                        // compared as one number, so text written year first with fixed-width
                        // parts sorts in date order.
                        xLong = CoreFoundation.Conversion.ValLong(xValue.Replace("-", ""));
                        yLong = CoreFoundation.Conversion.ValLong(yValue.Replace("-", ""));
                        result = xLong.CompareTo(yLong);
                    }
                    else if (long.TryParse(xValue, out xLong) && long.TryParse(yValue, out yLong))
                    {
                        // Reached only when both texts parse as integers, so 9 sorts before 10;
                        // otherwise string.Compare is used, where "10" sorts before "9".
                        result = xLong.CompareTo(yLong);
                    }
                    else
                    {
                        result = string.Compare(xValue, yValue);
                    }
                    // Descending also flips the order of members within a group.
                    if (m_IsDesc)
                    {
                        result = result * -1;
                    }
                }
          }
            return result;
        }
    }

}
