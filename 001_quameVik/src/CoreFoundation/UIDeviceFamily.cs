namespace quameVik.CoreFoundation
{
    /// <summary>The phone models an app package is built for. No member is named by the code yet.</summary>
    public enum UIDeviceFamily
    {
    }
}
