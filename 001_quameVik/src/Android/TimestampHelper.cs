using System;

namespace quameVik.Android
{
    /// <summary>Unix time stamps of now.</summary>
    public static class TimestampHelper
    {
        public static long GetNowTimestampSeconds()
        {
            return DateTimeOffset.UtcNow.ToUnixTimeSeconds();
        }

        public static long GetNowTimestampMilliseconds()
        {
            return DateTimeOffset.UtcNow.ToUnixTimeMilliseconds();
        }
    }
}
