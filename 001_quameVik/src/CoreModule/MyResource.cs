using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Resources;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using quameVik.Components;
using quameVik.Device;

namespace quameVik.CoreModule
{
    public static class MyResource
    {
        /// <summary>
        /// Each cache has its own lock, so image, data and icon lookups do not block one another.
        /// Dictionary is not safe for concurrent writes, so every access to a cache must take its
        /// lock.
        /// </summary>
        private static object _lockImage = new object();
        private static object _lockData = new object();
        private static object _lockIcon = new object();

        #region 
        /// <summary>
        /// Cached Image objects are handed out shared, so a caller that disposes one breaks every
        /// later lookup of the same name.
        /// </summary>
        private static Dictionary<string, Image> _cacheResImageDict = new Dictionary<string, Image>();
        private static Dictionary<string, byte[]> _cacheResDataDict = new Dictionary<string, byte[]>();
        private static Dictionary<string, Icon> _cacheResIconDict = new Dictionary<string, Icon>();
        #endregion

        #region
        /// <summary>
        /// Kept apart from the content caches. It stores only paths, not loaded objects, so it
        /// holds no disposable resources.
        /// </summary>
        private static Dictionary<string, string> _cacheResFilePathDict = new Dictionary<string, string>();
        #endregion


        /// <summary>
        /// Looks up resources embedded under the full name of the MyResource type, in the same
        /// assembly.
        /// </summary>
        private static ResourceManager _appResourceManager = new ResourceManager(typeof(MyResource));

        public static Image SortAscending
        {
            get
            {
                return null;
            }
        }
        public static Image SortDescending
        {
            get
            {

                return null;
            }
        }

        public static string GetImagePath(string resName, string resDir = "")
        {
            return null;
        }

        public static Image GetImage(string resName)
        {
            return null;
        }

        public static Image GetImage(string resName, string dirResource)
        {
            return null;
        }

        private static Image CacheImage(string resName, Image image)
        {
            return null;
        }

        public static Image GetImageByIndex(string resName, int index, int totalCount, bool isHorizontal = true)
        {
            return null;
        }

        public static byte[] GetData(string filePath)
        {

            return null;
        }
        public static Icon GetIcon(string iconPath)
        {
            return null;
        }
    }

}
