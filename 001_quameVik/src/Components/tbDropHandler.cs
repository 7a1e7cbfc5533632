using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 把文件拖放接到一个控件及其所有子控件上。
    /// </summary>
    public class tbDropHandler
    {
        /// <summary>
        /// Lets the control and every child control accept drops and routes their DragEnter and
        /// DragDrop to the given handlers. Returns the number of controls hooked.
        /// </summary>
        public int DropFilesHandle(Control ctrl, DragEventHandler dragEnter, DragEventHandler dragDrop)
        {
            if (ctrl == null)
                return 0;
            ctrl.AllowDrop = true;
            if (dragEnter != null)
                ctrl.DragEnter += dragEnter;
            if (dragDrop != null)
                ctrl.DragDrop += dragDrop;
            int count = 1;
            foreach (Control child in ctrl.Controls)
                count += DropFilesHandle(child, dragEnter, dragDrop);
            return count;
        }
    }
}
