using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// The program's main window, next to which other windows are placed.
	/// </summary>
	public static class scMachineMap
	{
		/// <summary>
		/// The first visible open window; null when none is open.
		/// </summary>
		public static Form Instance
		{
			get { return MyForm.GetMainForm(string.Empty, true); }
		}
	}
}
