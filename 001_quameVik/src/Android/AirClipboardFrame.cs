using System.Text;

namespace quameVik.Android
{
    /// <summary>
    /// The framing of the clipboard link: a message goes as its UTF-8 length (4 bytes) and then
    /// its UTF-8 bytes; the receiver reads that many bytes back into text.
    /// </summary>
    public static class AirClipboardFrame
    {
        /// <summary>The length that goes before the text.</summary>
        public static uint GetLength(string strMsg)
        {
            return (uint)Encoding.UTF8.GetByteCount(strMsg ?? string.Empty);
        }

        /// <summary>Reads uintLength bytes of text from the link.</summary>
        public static Len ReadText(AirSocket socket, uint uintLength)
        {
            byte[] buffer = new byte[uintLength];
            int read = 0;
            while (read < buffer.Length)
            {
                int count = socket.Recv(buffer, read, buffer.Length - read, 0);
                if (count <= 0)
                    break;
                read += count;
            }
            return new Len { Length = read, Str = Encoding.UTF8.GetString(buffer, 0, read) };
        }
    }
}
