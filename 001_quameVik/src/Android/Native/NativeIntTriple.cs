/*
 * Describes three 32-bit integers laid out in sequence for native marshaling.
 */
namespace quameVik.Android.Native
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// With Pack=1 and three I4 fields, the block is 12 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    internal struct NativeIntTriple
    {
      [MarshalAs(UnmanagedType.I4)]
      public int First;
      [MarshalAs(UnmanagedType.I4)]
      public int Second;
      [MarshalAs(UnmanagedType.I4)]
      public int Third;
    }
}
