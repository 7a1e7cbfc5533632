/*
 * Sequential layout packed to 4 bytes, with a fixed 32-character inline name buffer.
 */
using System.Runtime.InteropServices;

namespace NAudio.Wave.Asio
{
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct AsioChannelInfo
    {
        public int channel;
        /// <summary>
        /// Without MarshalAs, these bool fields marshal as 4-byte Win32 BOOL values.
        /// </summary>
        public bool isInput;
        public bool isActive;
        public int channelGroup;
        [MarshalAs(UnmanagedType.U4)]
        public AsioSampleType type;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
        public string name;
    }
}
