/*
 * Plain data holder for a picture's image, display size and padding.
 */
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skMsgPictureInfo
	{
		public Size PictureSize;

		public Image PictureImage;

		public Padding PicturePadding;
	}
}
