namespace quameVik.Android
{
    /// <summary>The reply for one uploaded block of a resumable upload.</summary>
    public class BlkputRet
    {
        public string ctx;
        public string checksum;
        public uint crc32;
        public long offset;
        public string host;
    }
}
