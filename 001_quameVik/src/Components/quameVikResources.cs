using System.Drawing;
using System.Resources;

namespace quameVik
{
    /// <summary>
    /// 库级资源：按名称查找的 ResourceManager，以及进度条两端的图标。
    /// The image files are not part of this repository: each is a blank placeholder, created
    /// once.
    /// </summary>
    public static class Resources
    {
        private static ResourceManager resourceManager;

        /// <summary>
        /// Looks resources up under the base name "quameVik.Resources" in this assembly.
        /// </summary>
        public static ResourceManager ResourceManager
        {
            get { return resourceManager ?? (resourceManager = new ResourceManager("quameVik.Resources", typeof(Resources).Assembly)); }
        }

        private static Bitmap barDiskAllStart;
        private static Bitmap barDiskAllStop;

        public static Bitmap bar_disk_all_start
        {
            get { return barDiskAllStart ?? (barDiskAllStart = new Bitmap(16, 16)); }
        }

        public static Bitmap bar_disk_all_stop
        {
            get { return barDiskAllStop ?? (barDiskAllStop = new Bitmap(16, 16)); }
        }
    }
}
