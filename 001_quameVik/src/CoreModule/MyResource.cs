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

        /// <summary>
        /// Arrow shown on a column sorted ascending.
        /// </summary>
        public static Image SortAscending
        {
            get
            {
                return GetImage("SortAscending");
            }
        }
        public static Image SortDescending
        {
            get
            {
                return GetImage("SortDescending");
            }
        }

        /// <summary>
        /// The full path of a resource that lies as a file: the name itself (environment variables
        /// expanded) or the name under resDir. Null when there is no such file.
        /// </summary>
        public static string GetImagePath(string resName, string resDir = "")
        {
            if (string.IsNullOrEmpty(resName))
                return null;
            string key = resDir + "|" + resName;
            lock (_cacheResFilePathDict)
            {
                string cached;
                if (_cacheResFilePathDict.TryGetValue(key, out cached))
                    return cached;
            }
            string path = null;
            try
            {
                string name = System.Environment.ExpandEnvironmentVariables(resName);
                if (!string.IsNullOrEmpty(resDir))
                    name = System.IO.Path.Combine(System.Environment.ExpandEnvironmentVariables(resDir), name);
                if (System.IO.File.Exists(name))
                    path = System.IO.Path.GetFullPath(name);
            }
            catch (System.Exception)
            {
                path = null;
            }
            if (path != null)
            {
                lock (_cacheResFilePathDict)
                {
                    _cacheResFilePathDict[key] = path;
                }
            }
            return path;
        }

        /// <summary>
        /// The image of that name: a file of that name, else an embedded resource, else a blank
        /// placeholder, so callers always get a drawable image. Results are cached by name.
        /// </summary>
        public static Image GetImage(string resName)
        {
            return GetImage(resName, string.Empty);
        }

        public static Image GetImage(string resName, string dirResource)
        {
            if (resName == null)
                resName = string.Empty;
            string key = dirResource + "|" + resName;
            lock (_lockImage)
            {
                Image cached;
                if (_cacheResImageDict.TryGetValue(key, out cached))
                    return cached;
            }
            Image image = null;
            string path = GetImagePath(resName, dirResource);
            if (path != null)
            {
                try
                {
                    // Read through a copy so the file is not kept locked.
                    using (Image fileImage = Image.FromFile(path))
                    {
                        image = new Bitmap(fileImage);
                    }
                }
                catch (System.Exception)
                {
                    image = null;
                }
            }
            if (image == null)
            {
                try
                {
                    image = _appResourceManager.GetObject(resName) as Image;
                }
                catch (System.Exception)
                {
                    image = null;
                }
            }
            if (image == null)
                image = new Bitmap(16, 16, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
            return CacheImage(key, image);
        }

        /// <summary>
        /// The image of that name turned or flipped as asked. With clone true the caller gets its
        /// own copy and may dispose it; otherwise the cached image is shared.
        /// </summary>
        public static Image GetImage(string resName, RotateFlipType rotateFlip, bool clone)
        {
            Image image = GetImage(resName);
            if (rotateFlip != RotateFlipType.RotateNoneFlipNone)
            {
                string key = "|" + resName + "|" + rotateFlip;
                Image turned = null;
                lock (_lockImage)
                {
                    _cacheResImageDict.TryGetValue(key, out turned);
                }
                if (turned == null)
                {
                    turned = new Bitmap(image);
                    turned.RotateFlip(rotateFlip);
                    turned = CacheImage(key, turned);
                }
                image = turned;
            }
            return clone ? new Bitmap(image) : image;
        }

        public static Image GetImage(string resName, RotateFlipType rotateFlip)
        {
            return GetImage(resName, rotateFlip, false);
        }

        /// <summary>
        /// Stores the image under its key; when another thread stored one first, that one is kept
        /// and returned.
        /// </summary>
        private static Image CacheImage(string resName, Image image)
        {
            lock (_lockImage)
            {
                Image cached;
                if (_cacheResImageDict.TryGetValue(resName, out cached))
                    return cached;
                _cacheResImageDict[resName] = image;
                return image;
            }
        }

        /// <summary>
        /// One frame of a strip image of that name, cut into totalCount equal frames.
        /// </summary>
        public static Image GetImageByIndex(string resName, int index, int totalCount, bool isHorizontal = true)
        {
            Image image = GetImage(resName);
            if (image == null || totalCount <= 1)
                return image;
            int width = isHorizontal ? image.Width / totalCount : image.Width;
            int height = isHorizontal ? image.Height : image.Height / totalCount;
            if (width <= 0 || height <= 0)
                return image;
            Bitmap frame = new Bitmap(width, height);
            using (Graphics g = Graphics.FromImage(frame))
            {
                Rectangle src = isHorizontal ? new Rectangle(width * index, 0, width, height) : new Rectangle(0, height * index, width, height);
                g.DrawImage(image, new Rectangle(0, 0, width, height), src, GraphicsUnit.Pixel);
            }
            return frame;
        }

        /// <summary>
        /// The bytes of a file, or of an embedded resource of that name; null when neither exists.
        /// </summary>
        public static byte[] GetData(string filePath)
        {
            if (string.IsNullOrEmpty(filePath))
                return null;
            lock (_lockData)
            {
                byte[] cached;
                if (_cacheResDataDict.TryGetValue(filePath, out cached))
                    return cached;
            }
            byte[] data = null;
            string path = GetImagePath(filePath);
            try
            {
                if (path != null)
                    data = System.IO.File.ReadAllBytes(path);
                else
                    data = _appResourceManager.GetObject(filePath) as byte[];
            }
            catch (System.Exception)
            {
                data = null;
            }
            if (data != null)
            {
                lock (_lockData)
                {
                    _cacheResDataDict[filePath] = data;
                }
            }
            return data;
        }

        /// <summary>
        /// The icon of a file, else of an embedded resource, else the program's own icon.
        /// </summary>
        public static Icon GetIcon(string iconPath)
        {
            string key = iconPath ?? string.Empty;
            lock (_lockIcon)
            {
                Icon cached;
                if (_cacheResIconDict.TryGetValue(key, out cached))
                    return cached;
            }
            Icon icon = null;
            try
            {
                string path = GetImagePath(key);
                if (path != null)
                    icon = new Icon(path);
                else
                    icon = _appResourceManager.GetObject(key) as Icon;
            }
            catch (System.Exception)
            {
                icon = null;
            }
            if (icon == null)
                icon = SystemIcons.Application;
            lock (_lockIcon)
            {
                _cacheResIconDict[key] = icon;
            }
            return icon;
        }
    }

}
