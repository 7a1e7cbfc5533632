/*
 * Groups the texts, picture, icon, button and input settings of a message dialog into public
 * fields with no logic of its own.
 */
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skMsgInfo
	{
		public string CheckBoxText;

		public string LinkLabelUrl;

		public string LinkLabelText;

		public string FirstButtonText;

		public string SecondButtonText;

		public string ThreeButtonText;

		public string ToolTipText;

		public skToolTipType ToolTipType;

		public bool Checked;

		public bool IsDelFile;

		public bool IsShowTip;

		public bool FirstButtonIsEnabledWhenCheckBoxChecked;

		public bool IsNeedConfirm;

		public Image Picture;

		public Size PictureSize;

		public string MessageDescription;

		public Icon FormIcon;

		public MessageBoxDefaultButton DefaultButton;

		public string ErrorMsg;

		public string InputText;

		public string SourceText;

		public string EmptyText;

		public bool IsPwdMode;

		/// <summary>
		/// The empty constructor leaves every field at its default: null strings, images and icon,
		/// false flags, an empty Size and zero-valued enums.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skMsgInfo()
		{
		}
	}
}
