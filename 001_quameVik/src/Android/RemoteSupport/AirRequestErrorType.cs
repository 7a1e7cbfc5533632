namespace quameVik.Android.RemoteSupport
{
    public enum AirRequestErrorType
    {
        None,
        ParseError,
        WebExceptionAndFromSN,
        SystemExceptionAndFromSN,
    }
}
