using System;
using System.Drawing;
using System.IO;

namespace quameVik.Android
{
    /// <summary>Pictures that ship beside the program, in its Resources folder.</summary>
    public static class Program
    {
        /// <summary>The picture strName, or null when the program has no such file.</summary>
        public static Image LoadImage(string strName)
        {
            string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", strName);
            return File.Exists(path) ? Image.FromFile(path) : null;
        }
    }
}
