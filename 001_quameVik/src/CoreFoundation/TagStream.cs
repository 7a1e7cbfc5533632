using System;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The stream a tag is written to; numbers are written big-endian, the byte order of ID3v2
    /// and the frames' stored layout.
    /// </summary>
    public class TagStream
    {
        private readonly Stream mStream;

        public TagStream(Stream stream)
        {
            if (stream == null) throw new ArgumentNullException("stream");
            this.mStream = stream;
        }

        public void Write(byte value)
        {
            this.mStream.WriteByte(value);
        }

        /// <summary>
        /// Writes the lowest <paramref name="length"/> bytes of the value, most significant first;
        /// e.g. 258 with length 2 gives 01 02.
        /// </summary>
        public void Write(ulong value, int length)
        {
            for (int i = length - 1; i >= 0; i--)
            {
                this.mStream.WriteByte((byte)((value >> (8 * i)) & 0xFF));
            }
        }
    }
}
