/*
 * Declares a static factory for building a DataGridViewColumn. It takes a column type, name,
 * header text and width, plus optional visibility, auto-fill, alignment, minimum-width, resize,
 * sort and extra cell-style settings. The optional arguments default to visible, fixed width,
 * middle-left alignment, unset resizing and no sort. As shown, the method returns null whatever
 * arguments it receives.
 */
using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbDataGridViewHelper
    {
        /// <summary>
        /// 默认情况下建立的DataGridViewColumn类型
        /// </summary>
        /// <param name="colType">自定义类型</param>
        /// <param name="strName">列名</param>
        /// <param name="strText">标题文本</param>
        /// <param name="width">宽度</param>
        /// <param name="isVisible">是否显示</param>
        /// <param name="isAutoFill">是否更具列宽度自动伸缩</param>
        /// <param name="alignement">字符串对齐</param>
        /// <returns></returns>
        public static DataGridViewColumn CreateDataGridColumn(
            System.Type colType
            , string strName, string strText
            , int width
            , bool isVisible = true, bool isAutoFill = false
            , DataGridViewContentAlignment alignement = DataGridViewContentAlignment.MiddleLeft
            , bool isMinWidthAsWidth = false
            , DataGridViewTriState resizable = DataGridViewTriState.NotSet
            , SortOrder sortOrder = SortOrder.None
            , DataGridViewCellStyle cellStyleOther = null
            )
        {
            return null;
        }
    }
}
