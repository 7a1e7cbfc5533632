/*
 * Status values 0 to 5, with None as the zero default.
 */
namespace quameVik.Android
{
    public enum RTCStatus
    {
        None = 0,
        FirstConnected = 1,
        UserClose = 2,
        Error = 3,
        Success = 4,
        ConnectionClosed = 5
    }
}
