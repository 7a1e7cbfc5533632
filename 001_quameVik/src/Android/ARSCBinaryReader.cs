using System.IO;

namespace quameVik.Android
{
    /// <summary>Reads the little-endian chunks of a compiled resource table (resources.arsc).</summary>
    public class ARSCBinaryReader : BinaryReader
    {
        public ARSCBinaryReader(Stream stream) : base(stream)
        {
        }

        public short readShort() { return ReadInt16(); }

        public int readInt() { return ReadInt32(); }

        public byte[] readByteArray(int count) { return ReadBytes(count); }

        public int[] readIntArray(int count)
        {
            int[] values = new int[count];
            for (int i = 0; i < count; i++)
                values[i] = ReadInt32();
            return values;
        }

        public void skip(int count)
        {
            BaseStream.Seek(count, SeekOrigin.Current);
        }
    }
}
