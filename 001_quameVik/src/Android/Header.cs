/** 
 * resource type's header 
 */
namespace quameVik.Android
{
    public class Header
    {
        public short type;

        public int chunkSize;

        public static short TYPE_NONE = -1;
        public static short TYPE_TABLE = 2;
        public static short TYPE_PACKAGE = 512;
        public static short TYPE_TYPE = 514;
        public static short TYPE_CONFIG = 513;

        public Header(short type, int size)
        {
            this.type = type;
            this.chunkSize = size;
        }

        /// <summary>
        /// Consumes eight bytes in order: a two-byte type, two skipped bytes, then a four-byte
        /// chunk size, leaving the reader just past the chunk header.
        /// </summary>
        public static Header read(ARSCBinaryReader ins)
        {
            short type = ins.readShort();
            // In the resource chunk layout these bytes hold the header size, which is not kept.
            ins.skip(2);
            int size = ins.readInt();
            return new Header(type, size);
        }
    }
}
