namespace quameVik.Android
{
    /// <summary>A text read from a link, with the number of bytes it came in.</summary>
    public class Len
    {
        public int Length;
        public string Str;
    }
}
