namespace quameVik.Android
{
    /// <summary>The error codes of a failed request that the server did not answer.</summary>
    public enum ErrorCode
    {
        None = 0,
        HttpError = -1,
    }
}
