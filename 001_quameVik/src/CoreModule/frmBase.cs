/*
 * Base form that holds protected background, border and padding fields with defaults, and reports
 * a title bar height of 0.
 */
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class frmBase : skForm
	{
		protected Color mColorBG;

		/// <summary>
		/// Three-argument FromArgb gives an opaque color with alpha 255.
		/// </summary>
		protected Color mColorBGDefault = Color.FromArgb(24, 25, 38);

		protected Color mColorBGBorder;

		protected const int mRadius = 0;

		protected Padding mPadding;

		protected Padding mPaddingDefault = new Padding(3);

		public override int skTitleBarHeight
		{
			get
			{
				return 0;
			}
		}

		public frmBase()
		{
		}
	}
}
