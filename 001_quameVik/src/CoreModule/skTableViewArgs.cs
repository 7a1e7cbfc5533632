/*
 * Packages the details of one table-view event so handlers can read them. Each constructor fills
 * only the fields its kind of event needs: a cell, a column, a group with its frame, or the
 * selected rows. Every other field keeps its default (null, 0, -1, Rectangle.Empty or an empty
 * list). The drag-and-drop fields are public and writable, so any holder of the object can change
 * them.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

namespace quameVik.CoreModule
{
    public class skTableViewArgs : EventArgs
    {
        /// <summary>
        /// Stays null unless the selection constructor or the setter assigns it, so handlers must
        /// check for null before indexing.
        /// </summary>
        private int[] _SelectedRowIndexs  = null;
        private skTableCell _Cell = null;
        private skCellButton _Button = null;
        /// <summary>
        /// Defaults to 0, which looks the same as the first column when a group or selection
        /// constructor left it unset.
        /// </summary>
        private int _ColumnIndex;
        private int m_GroupIndex;
        private DataGridViewColumn _Column = null;
        /// <summary>
        /// Set only by the group constructor, while cell events use CellFrameInWindow, so the two
        /// rectangles are never filled together by a constructor.
        /// </summary>
        private Rectangle _FrameInParent = Rectangle.Empty;
    #region Drag &  Drop
        public Rectangle CellFrameInWindow  = Rectangle.Empty;
        /// <summary>
        /// -1 means no drop target row has been chosen.
        /// </summary>
        public int DropRowIndex = -1;
        public List<string> DropItems = new  List<string>();  // 跨站数据

        // --------------------------如果允许拖拽，则初始化以下变量
        public Point DragPointAtScreen = Point.Empty;    // 左键单击时鼠标在屏幕中的坐标
        public List<skTableRow> DragRows = new  List<skTableRow>();
        public List<string> DragItems = new List<string>();   // 当前表格内的拖拽
        public string DragDestinationPath = string.Empty;     // 需要检验目的文件夹的权限
        public bool DragDropResult = false;                   // 拖拽目的文件夹的历史结果，成功或者失败
    #endregion

        #region properties
        /// <summary>Data Grid View 选择的行 索引</summary>
        public int[] SelectedRowIndexs { get { return _SelectedRowIndexs; } set { _SelectedRowIndexs = value; } }

        /// <summary>事件响应的 cell 数据(出现列数据之外的事件时设置为空)</summary>
        public skTableCell Cell { get { return _Cell; } set { _Cell = value; } }
        
        public skCellButton Button { get { return _Button; } set { _Button = value; } }

        /// <summary>event response column </summary>
        public int ColumnIndex { get { return _ColumnIndex; } set { _ColumnIndex = value; } }
        
        /// <summary>event response group </summary>
        public int GroupIndex { get { return m_GroupIndex; } set { m_GroupIndex = value; } }

        public Rectangle FrameInParent { get { return _FrameInParent; } set { _FrameInParent = value; } }

        public DataGridViewColumn Column { get { return _Column; } set { _Column = value; } }
        #endregion

        #region constractor
        public skTableViewArgs()
        { }
        
        public skTableViewArgs( int groupIndex, Rectangle rectInParent )
        {
            GroupIndex  = groupIndex;
            FrameInParent = rectInParent;
        }
    
        /// <summary>
        /// cellData must not be null, since it is dereferenced at once. Column and ColumnIndex are
        /// copied from it so handlers can read them directly.
        /// </summary>
        public skTableViewArgs( skTableCell cellData, Rectangle cellFrameInWindow )
        {
            Cell    = cellData;
            Column  = cellData.Column;
            ColumnIndex   = cellData.ColumnIndex;
            CellFrameInWindow = cellFrameInWindow;
        }

        /// <summary>For a cell whose frame in the window is not known.</summary>
        public skTableViewArgs( skTableCell cellData ) : this( cellData, Rectangle.Empty )
        {
        }

        public skTableViewArgs( int[] selectedRowIndexs )
        {
            SelectedRowIndexs = selectedRowIndexs;
        }

        /// <summary>初始化为一列 columnIndex 的边框</summary>
        public skTableViewArgs( DataGridViewColumn column, int columnIndex )
        {
            Column      = column;
            ColumnIndex = columnIndex;
        }
        #endregion
    }    
}
