using System.Globalization;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>Settings kept by number, Base64-encoded in the file "xytlx" of the program's data folder.</summary>
    public static class Base64X
    {
        private static string File
        {
            get { return Path.Combine(Folder.DocumentFolderEx, "xytlx"); }
        }

        /// <summary>The value saved under the number; "" when none is.</summary>
        public static string Load(int index)
        {
            return Base64.Load(File, index.ToString(CultureInfo.InvariantCulture), string.Empty);
        }

        public static void Save(string value, int index)
        {
            Base64.Save(File, index.ToString(CultureInfo.InvariantCulture), value);
        }
    }
}
