/*
 * Describes a fixed binary record of four bytes followed by word- and dword-sized fields for
 * marshaling.
 */
namespace quameVikCore.Formats
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Pack=2 puts Planes at offset 4, BitCount at 6, BytesInRes at 8 and Id at 12, for 14 bytes in
    /// all.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    internal struct GroupIconDirEntry
    {
      public byte Width;
      public byte Height;
      public byte ColorCount;
      public byte Reserved;
      public ushort Planes;
      public ushort BitCount;
      public uint BytesInRes;
      public ushort Id;
    }
}
