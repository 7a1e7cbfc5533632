namespace quameVik.Android
{
    /// <summary>Where the flags of a type spec chunk lie in the table, and how many there are.</summary>
    public class FlagsOffset
    {
        public readonly int offset;
        public readonly int count;

        public FlagsOffset(int offset, int count)
        {
            this.offset = offset;
            this.count = count;
        }
    }
}
