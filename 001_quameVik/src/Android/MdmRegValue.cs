/*
 * Holds up to two key/value pairs stored under a directory path and name.
 */
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
    public class MdmRegValue
    {
        public string DirectoryPath;
        public string DirectoryName;
        public string Key1;
        public object Value1;
        public string Key2;
        public object Value2;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public MdmRegValue()
        {
            this.DirectoryPath = string.Empty;
            this.DirectoryName = string.Empty;
            this.Key1 = string.Empty;
            this.Key2 = string.Empty;
        }
    }
}
