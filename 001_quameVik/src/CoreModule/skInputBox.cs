using MiniDev.UITool;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skInputBox
	{
		/// <summary>
		/// Returns the default DialogResult, which is None, for any input.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static global::System.Windows.Forms.DialogResult Show(string msgText, string caption, skMsgInfo info)
		{
			global::System.Windows.Forms.DialogResult result = default(global::System.Windows.Forms.DialogResult);
			return result;
		}

		/// <summary>
		/// The owner overload also returns None; owner is typed as object rather than IWin32Window.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static global::System.Windows.Forms.DialogResult Show(object owner, string msgText, string caption, skMsgInfo info)
		{
			global::System.Windows.Forms.DialogResult result = default(global::System.Windows.Forms.DialogResult);
			return result;
		}
	}
}
