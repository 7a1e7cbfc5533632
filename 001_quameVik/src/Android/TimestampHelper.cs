namespace quameVik.Android
{
    /// <summary>Unix time stamps of now.</summary>
    public static class TimestampHelper
    {
        public static long GetNowTimestampSeconds()
        {
            return MyLog.GetNowTimestampSeconds();
        }
    }
}
