namespace quameVik.Android
{
    /// <summary>
    /// Static class with no members; a holder for web address constants.
    /// </summary>
    public static class AirWebUrl
    {
    }
}
