namespace quameVik.Android
{
    /// <summary>A resource id 0xPPTTEEEE: package, type and entry.</summary>
    public class ResID
    {
        public readonly int package_;
        public readonly int type;
        public readonly int entry;
        public readonly int id;

        public ResID(int id)
        {
            this.id = id;
            package_ = (id >> 24) & 0xff;
            type = (id >> 16) & 0xff;
            entry = id & 0xffff;
        }

        public override string ToString()
        {
            return string.Format("0x{0:x8}", id);
        }
    }
}
