/*
 * A fixed-layout display device record for native calls.
 */
using System;
using System.Runtime.InteropServices;

namespace quameVik.Android
{
    /// <summary>
    /// Pack = 1 with the default ANSI character set gives 2 + 2 + 32 = 36 bytes with no padding.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct __DISPLAYDEVICES__
    {
        /// <summary>
        /// 是否为第一台监视器
        /// </summary>
        public Int16 first_screen;
        public UInt16 device_index;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
        public string device_name;
    }
}
