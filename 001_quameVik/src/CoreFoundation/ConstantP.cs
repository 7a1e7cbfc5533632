// Plain stand-in for the table of hidden strings that MediaTask reads as
// quameVik.Android.ConstantP.GetStrings()[n] (folders and converter arguments the obfuscator hid).
// It decodes nothing: entry n is the opaque token "P" + n.
using System.IO;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public static class ConstantP
    {
        private const int Count = 33;

        public static string[] GetStrings()
        {
            string[] strings = new string[Count];
            for (int i = 0; i < Count; i++)
            {
                strings[i] = "P" + i;
            }
            return strings;
        }

        /// <summary>
        /// The folder the media jobs keep their downloads and temp files under.
        /// </summary>
        public static string GetBasePath()
        {
            return Folder.DocumentFolderEx;
        }
    }
}
