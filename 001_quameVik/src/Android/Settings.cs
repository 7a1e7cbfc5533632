namespace quameVik.Android
{
    /// <summary>Block and chunk sizes and retries of a resumable upload.</summary>
    public class Settings
    {
        public int ChunkSize;
        public int TryTimes;
    }
}
