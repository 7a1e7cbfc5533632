namespace quameVik.CoreFoundation
{
    public partial class iPhonePNG
    {
        private partial class HeaderChunk
        {
            /// <summary>Reads the IHDR chunk's fields (big-endian width and height, then one byte each).</summary>
            public HeaderChunk(PngChunk chunk) : base(chunk)
            {
                byte[] d = Data;
                width = (uint)(d[0] << 24 | d[1] << 16 | d[2] << 8 | d[3]);
                height = (uint)(d[4] << 24 | d[5] << 16 | d[6] << 8 | d[7]);
                bitDepth = d[8];
                colorType = d[9];
                compressionMethod = d[10];
                filterMethod = d[11];
                interlaceMethod = d[12];
            }
        }
    }
}
