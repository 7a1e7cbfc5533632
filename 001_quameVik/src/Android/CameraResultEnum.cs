namespace quameVik.Android
{
    /// <summary>The outcome of a camera request on the phone.</summary>
    public enum CameraResultEnum
    {
        Success,
        NoCamera,
        NoPermission,
        Busy,
        Fail,
    }
}
