using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 简单的提示对话框。
    /// </summary>
    public static class AirDialog
    {
        /// <summary>按钮个数</summary>
        public enum DialogButtonsMode
        {
            One,
            Two
        }

        /// <summary>
        /// Shows the text with an OK button (One) or OK and Cancel (Two) over the owner and
        /// returns the button pressed. width is the width the dialog asks for; the standard
        /// message box sizes itself.
        /// </summary>
        public static DialogResult ShowDialog(string text, DialogButtonsMode mode, string title, int width, IWin32Window owner)
        {
            MessageBoxButtons buttons = mode == DialogButtonsMode.Two ? MessageBoxButtons.OKCancel : MessageBoxButtons.OK;
            return MessageBox.Show(owner, text, title, buttons);
        }
    }
}
