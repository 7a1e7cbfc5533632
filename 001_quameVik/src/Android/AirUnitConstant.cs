namespace quameVik.Android
{
    /// <summary>The unit kinds of a business device, as its type name carries them.</summary>
    public static class AirUnitConstant
    {
        public const string Studio = "Studio";
        public const string Class = "Class";
        public const string StudioAll = "StudioAll";
    }
}
