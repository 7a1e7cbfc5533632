namespace quameVik.CoreFoundation
{
    /// <summary>
    /// One 12-byte entry of a TIFF image file directory (IFD) as ExifReader reads it: tag,
    /// field type, value count, value offset, and the value when it fits inline.
    /// </summary>
    public class TIFDEntry
    {
        public int transformer;
        public int type;
        public int count;
        public int address;
        public int value;
    }
}
