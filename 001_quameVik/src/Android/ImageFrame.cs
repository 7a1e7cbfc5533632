using System.Runtime.InteropServices;
using NAudio.Wave;

namespace quameVik.Android
{
    /// <summary>
    /// pixel data 2D image for android devices; virtual display buffer for apple devices
    /// 注意结构体和 c++ 端一致，小心转成 c#
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi, Pack = 1)]
    public struct ImageFrame
    {
        /// <summary>
        /// The layout is sequential with 1-byte packing to match the native structure, so fields
        /// must keep this order and no padding may be assumed.
        /// </summary>
        public uint wWidth; /* width of image */
        public uint wHeight; /* height of image*/
        public byte[] aRawPixelData; /* pixel data, array size should equal (wWidth * wHeight * const) but we cannot specify a dynamic array size in a struct */
    } /* AirMirrorImageFrame */
}
