using System.Collections.Generic;
using System.Drawing;

namespace quameVik.Components.My.Resources
{
    /// <summary>
    /// 控件库的图片资源。
    /// The image files are not part of this repository, so each resource is a blank
    /// (transparent) placeholder of the size the controls cut it at; a name always returns the
    /// same image object.
    /// </summary>
    internal static class Resources
    {
        private static readonly Dictionary<string, Bitmap> cache = new Dictionary<string, Bitmap>();

        private static Bitmap GetBlank(string name, int width, int height)
        {
            lock (cache)
            {
                Bitmap bmp;
                if (!cache.TryGetValue(name, out bmp))
                {
                    bmp = new Bitmap(width, height);
                    cache[name] = bmp;
                }
                return bmp;
            }
        }

        internal static Bitmap gif_loading_24
        {
            get { return GetBlank("gif_loading_24", 24, 24); }
        }

        internal static Bitmap gif_loading_24_01
        {
            get { return GetBlank("gif_loading_24_01", 24, 24); }
        }

        internal static Bitmap gif_loading_24_02
        {
            get { return GetBlank("gif_loading_24_02", 24, 24); }
        }

        internal static Bitmap gif_loading_24_03
        {
            get { return GetBlank("gif_loading_24_03", 24, 24); }
        }

        internal static Bitmap gif_loading_24_04
        {
            get { return GetBlank("gif_loading_24_04", 24, 24); }
        }

        internal static Bitmap gif_loading_24_05
        {
            get { return GetBlank("gif_loading_24_05", 24, 24); }
        }

        internal static Bitmap gif_loading_24_06
        {
            get { return GetBlank("gif_loading_24_06", 24, 24); }
        }

        internal static Bitmap gif_loading_24_07
        {
            get { return GetBlank("gif_loading_24_07", 24, 24); }
        }

        internal static Bitmap gif_loading_24_08
        {
            get { return GetBlank("gif_loading_24_08", 24, 24); }
        }

        internal static Bitmap gif_loading_24_09
        {
            get { return GetBlank("gif_loading_24_09", 24, 24); }
        }

        internal static Bitmap gif_loading_24_10
        {
            get { return GetBlank("gif_loading_24_10", 24, 24); }
        }

        internal static Bitmap gif_loading_24_11
        {
            get { return GetBlank("gif_loading_24_11", 24, 24); }
        }

        internal static Bitmap gif_loading_24_12
        {
            get { return GetBlank("gif_loading_24_12", 24, 24); }
        }

        internal static Bitmap gif_loading_24_13
        {
            get { return GetBlank("gif_loading_24_13", 24, 24); }
        }

        internal static Bitmap gif_loading_24_14
        {
            get { return GetBlank("gif_loading_24_14", 24, 24); }
        }

        internal static Bitmap gif_loading_24_15
        {
            get { return GetBlank("gif_loading_24_15", 24, 24); }
        }

        internal static Bitmap gif_loading_24_16
        {
            get { return GetBlank("gif_loading_24_16", 24, 24); }
        }

        internal static Bitmap gif_loading_24_17
        {
            get { return GetBlank("gif_loading_24_17", 24, 24); }
        }

        internal static Bitmap gif_loading_24_18
        {
            get { return GetBlank("gif_loading_24_18", 24, 24); }
        }

        internal static Bitmap gif_loading_24_19
        {
            get { return GetBlank("gif_loading_24_19", 24, 24); }
        }

        internal static Bitmap gif_loading_24_20
        {
            get { return GetBlank("gif_loading_24_20", 24, 24); }
        }

        internal static Bitmap gif_loading_24_21
        {
            get { return GetBlank("gif_loading_24_21", 24, 24); }
        }

        internal static Bitmap gif_loading_24_22
        {
            get { return GetBlank("gif_loading_24_22", 24, 24); }
        }

        internal static Bitmap gif_loading_24_23
        {
            get { return GetBlank("gif_loading_24_23", 24, 24); }
        }

        internal static Bitmap sc_h_bar
        {
            get { return GetBlank("sc_h_bar", 16, 16); }
        }

        internal static Bitmap sc_h_bg
        {
            get { return GetBlank("sc_h_bg", 16, 16); }
        }

        internal static Bitmap sc_h_left
        {
            get { return GetBlank("sc_h_left", 16, 16); }
        }

        internal static Bitmap sc_h_right
        {
            get { return GetBlank("sc_h_right", 16, 16); }
        }

        internal static Bitmap sc_v_bar
        {
            get { return GetBlank("sc_v_bar", 16, 16); }
        }

        internal static Bitmap sc_v_bg
        {
            get { return GetBlank("sc_v_bg", 16, 16); }
        }

        internal static Bitmap sc_v_down
        {
            get { return GetBlank("sc_v_down", 16, 16); }
        }

        internal static Bitmap sc_v_up
        {
            get { return GetBlank("sc_v_up", 16, 16); }
        }

        /// <summary>
        /// Node background strip: frames of 24 x 24 side by side.
        /// </summary>
        internal static Bitmap tvw_node_new
        {
            get { return GetBlank("tvw_node_new", 72, 24); }
        }
    }
}
