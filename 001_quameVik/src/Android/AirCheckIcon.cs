namespace quameVik.Android
{
    /// <summary>How often this program was signed in to, for the hints that show after some use.</summary>
    public static class AirCheckIcon
    {
        public static int LoginCount { get; set; }
    }
}
