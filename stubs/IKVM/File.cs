// Stand-in for the Java class library of IKVM (java.io.File), which the program calls and no
// registry serves here. A path name, worked on with System.IO.Path.
namespace java.io
{
    public class File
    {
        private readonly string path;

        public File(string pathname)
        {
            path = pathname;
        }

        /// <summary>The folder that holds this path; null when the path has none.</summary>
        public File getParentFile()
        {
            string parent = System.IO.Path.GetDirectoryName(path);
            return string.IsNullOrEmpty(parent) ? null : new File(parent);
        }

        public string getAbsolutePath()
        {
            return System.IO.Path.GetFullPath(path);
        }
    }
}
