/*
 * Holds a name, a previous name, a size and a folder flag for one entry.
 */
namespace quameVik.Android
{
    public class FileStatItem
    {
        public string Name;
        public string OldName;
        public long Size;
        public bool IsFolder;
    }
}
