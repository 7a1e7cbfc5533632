/*
 * Hands out the frames of a 24-step loading animation from the project resources and keeps a
 * counter owned by the caller in step. It also builds a tinted tree-node selection tile and offers
 * one-line accessors for scrollbar and tree-node images. GetWaitingImageFromValue advances the
 * caller's counter by reference and returns the frame for the new value.
 * GetTreeNodeBackgroundSelectImage crops a 24×24 tile from the tree-node image and blends it with
 * a fixed colour through BrowsersCommon.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Windows.Forms;
using System.Collections;// 同 list

namespace quameVik.Components
{
    public class GuiResource
    {
        #region GetLoadingImage
        /// <summary>
        /// Advances value, then returns the matching frame. Values above 23 wrap to 0 first, then
        /// one is added, so repeated calls cycle through 1 to 24. Example: 23 becomes 24 and
        /// returns the gif_loading_24 frame; the next call turns 24 into 0, then 1. An input below
        /// 0 ends at 0 or less and returns null.
        /// </summary>
        public static Image GetWaitingImageFromValue(ref int value)
        {
            if (value > 23)
            {
                value = 0;
            }
            value = value + 1;

            int? intTemp = value;

            switch (intTemp)
            {

                case 1:
                    return My.Resources.Resources.gif_loading_24_01;
                case 2:
                    return My.Resources.Resources.gif_loading_24_02;
                case 3:
                    return My.Resources.Resources.gif_loading_24_03;
                case 4:
                    return My.Resources.Resources.gif_loading_24_04;
                case 5:
                    return My.Resources.Resources.gif_loading_24_05;
                case 6:
                    return My.Resources.Resources.gif_loading_24_06;
                case 7:
                    return My.Resources.Resources.gif_loading_24_07;
                case 8:
                    return My.Resources.Resources.gif_loading_24_08;
                case 9:
                    return My.Resources.Resources.gif_loading_24_09;
                case 10:
                    return My.Resources.Resources.gif_loading_24_10;
                case 11:
                    return My.Resources.Resources.gif_loading_24_11;
                case 12:
                    return My.Resources.Resources.gif_loading_24_12;
                case 13:
                    return My.Resources.Resources.gif_loading_24_13;
                case 14:
                    return My.Resources.Resources.gif_loading_24_14;
                case 15:
                    return My.Resources.Resources.gif_loading_24_15;
                case 16:
                    return My.Resources.Resources.gif_loading_24_16;
                case 17:
                    return My.Resources.Resources.gif_loading_24_17;
                case 18:
                    return My.Resources.Resources.gif_loading_24_18;
                case 19:
                    return My.Resources.Resources.gif_loading_24_19;
                case 20:
                    return My.Resources.Resources.gif_loading_24_20;
                case 21:
                    return My.Resources.Resources.gif_loading_24_21;
                case 22:
                    return My.Resources.Resources.gif_loading_24_22;
                case 23:
                    return My.Resources.Resources.gif_loading_24_23;
                case 24:
                    // Frame 24 is fetched through the gif_loading_24 accessor instead of a
                    // numbered resource.
                    return GuiResource.gif_loading_24();

            }

            return null;
        }
        #endregion GetLoadingImage

        #region treenode 中tvw_node_newBackGround 颜色
        public static Image GetTreeNodeBackgroundSelectImage()
        {
            Color selectColor = Color.FromArgb(33, 126, 193);

            Image srcImage = GuiResource.tvw_node_new();

            // Copies only the first 24×24 tile, at source x 0, of the tree-node image into a new
            // bitmap.
            Image cacheImage = new Bitmap(24, 24);
            Graphics g1 = Graphics.FromImage(cacheImage);
            g1.DrawImage(
                srcImage,
                new Rectangle(0, 0, 24, 24),
                new Rectangle(0 * 24, 0, 24, 24),
                GraphicsUnit.Pixel);

            // The blended result from BrowsersCommon replaces the crop and is returned; the blend
            // receives the selection colour and 0.33.
            cacheImage = BrowsersCommon.GetImageCacheTransparentBlend(cacheImage, selectColor, 0.33f);

            return cacheImage;
        }
        #endregion treenode 中tvw_node_newBackGround 颜色

        #region GetCache_My
        /// <summary>
        /// Each of these accessors returns the matching My.Resources.Resources property unchanged.
        /// </summary>
        public static Image sc_h_bar()
        {
            return My.Resources.Resources.sc_h_bar;
        }

        public static Image sc_h_bg()
        {
            return My.Resources.Resources.sc_h_bg;
        }

        public static Image sc_h_left()
        {
            return My.Resources.Resources.sc_h_left;
        }

        public static Image sc_h_right()
        {
            return My.Resources.Resources.sc_h_right;
        }
        public static Image sc_v_bar()
        {
            return My.Resources.Resources.sc_v_bar;
        }

        public static Image sc_v_bg()
        {
            return My.Resources.Resources.sc_v_bg;
        }

        public static Image sc_v_down()
        {
            return My.Resources.Resources.sc_v_down;
        }

        public static Image sc_v_up()
        {
            return My.Resources.Resources.sc_v_up;
        }

        public static Image tvw_node_new()
        {
            return My.Resources.Resources.tvw_node_new;
        }
        #endregion GetCache_My
        #region GetCacheImage

        public static Image gif_loading_24()
        {
            return My.Resources.Resources.gif_loading_24;
        }
        #endregion GetCacheImage
    }
}
