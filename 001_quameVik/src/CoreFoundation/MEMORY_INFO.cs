using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation
{
    /// <summary>The MEMORYSTATUS record of kernel32's GlobalMemoryStatus (Windows only).</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct MEMORY_INFO
    {
        public uint dwLength;
        public uint dwMemoryLoad;
        public uint dwTotalPhys;
        public uint dwAvailPhys;
        public uint dwTotalPageFile;
        public uint dwAvailPageFile;
        public uint dwTotalVirtual;
        public uint dwAvailVirtual;
    }
}
