/*
 * Plain data holder for a check button: its icons for both states, text, font, color, padding and
 * checked flag.
 */
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skMsgCheckButtonInfo
	{
		public Size IconSize;

		public Image CheckedIcon;

		public Image NormalIcon;

		public string CheckButtonText;

		public Font CheckButtonFont;

		public Color CheckButtonColor;

		public bool HasChecked;

		public Padding CheckButtonPadding;
	}
}
