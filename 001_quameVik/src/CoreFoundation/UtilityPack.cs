using ICSharpCode.SharpZipLib.Zip;

namespace quameVik.CoreFoundation
{
    public partial class Utility
    {
        /// <summary>Packs the folder's files and subfolders into the zip file zipPath.</summary>
        public static void PackFiles(string zipPath, string folder)
        {
            new FastZip().CreateZip(zipPath, folder, true, null);
        }
    }
}
