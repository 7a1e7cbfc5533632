using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Message box of the sk windows.
	/// </summary>
	public static class skMessageBox
	{
		public static DialogResult Show(string text)
		{
			return MessageBox.Show(text ?? string.Empty, skLanguage.skSuggestTip);
		}
	}
}
