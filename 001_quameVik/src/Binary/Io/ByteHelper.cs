/*
 * Moves int and long values into and out of byte arrays at a given offset, with no checks beyond
 * normal array indexing.
 */
namespace Binary.Io
{
    internal static class ByteHelper
    {
         
        /// <summary>
        /// Writes the most significant byte first; for example, 0x01020304 becomes 01 02 03 04
        /// starting at index.
        /// </summary>
        internal static void WriteInt(int num, byte[] bytes, int index)
        {
            bytes[index++] = (byte)((num >> 24) & 0xff);
            bytes[index++] = (byte)((num >> 16) & 0xff);
            bytes[index++] = (byte)((num >> 8) & 0xff);
            bytes[index++] = (byte)((num >> 0) & 0xff);
        }

         
        internal static int ReadInt(byte[] bytes, int index)
        {
            int num = 0;
            num = (bytes[index++] << 24) | num;
            num = (bytes[index++] << 16) | num;
            num = (bytes[index++] << 8) | num;
            num = (bytes[index++] << 0) | num;
            return num;
        }


         
        /// <summary>
        /// Reads four bytes with the first one least significant, the reverse of ReadInt; for
        /// example, 04 03 02 01 gives 0x01020304.
        /// </summary>
        internal static int ReadShort(byte[] bytes, int index)
        {
            int num = 0;
            num = (bytes[index++] << 0) | num;
            num = (bytes[index++] << 8) | num;
            num = (bytes[index++] << 16) | num;
            num = (bytes[index++] << 24) | num;
            return num;
        }
         
        internal static long ReadLong(byte[] bytes, int index)
        {
            long num = 0;
            num = (bytes[index++] << 24) | num;
            num = (bytes[index++] << 16) | num;
            num = (bytes[index++] << 8) | num;
            num = (bytes[index++] << 0) | num;
            // Shifting left 32 drops any sign extension from the high word, and the uint cast
            // below keeps the low word unsigned; for example, 00 00 00 01 80 00 00 00 gives
            // 0x0000000180000000.
            num <<= 32;
            num |= (uint)((bytes[index++] << 24) | (bytes[index++] << 16) | (bytes[index++] << 8) | (bytes[index++] << 0));
            return num;
        }
    }
}
