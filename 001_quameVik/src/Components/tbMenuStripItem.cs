using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 菜单项：带附加数据（MenuData）、状态文字、备注和高亮标记。
    /// </summary>
    public class tbMenuStripItem : ToolStripMenuItem
    {
        public object MenuData { get; set; }
        public string Status { get; set; }
        public string MemoInfo { get; set; }
        public bool Hilited { get; set; }

        /// <summary>图标显示的大小</summary>
        public Size ImageScalingSize { get; set; }
    }
}
