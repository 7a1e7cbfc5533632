using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// What a tag reader needs to know about a file before it opens it.
    /// </summary>
    public class FileReadParams
    {
        private readonly bool mReadOnly;

        public FileReadParams(string filePath)
        {
            this.mReadOnly = (File.GetAttributes(filePath) & FileAttributes.ReadOnly) == FileAttributes.ReadOnly;
        }

        /// <summary>
        /// True when the file has the read-only attribute, so tags can be read but not saved.
        /// </summary>
        public bool ReadOnly { get { return this.mReadOnly; } }
    }
}
