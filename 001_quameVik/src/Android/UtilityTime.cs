using System;

namespace quameVik.Android
{
    public static class UtilityTime
    {
        /// <summary>Now, in microseconds since 1970-01-01 UTC.</summary>
        public static long GetUtcTimeInUS()
        {
            return (DateTime.UtcNow.Ticks - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).Ticks) / 10;
        }
    }
}
