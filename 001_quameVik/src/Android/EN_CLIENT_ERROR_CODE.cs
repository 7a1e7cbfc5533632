namespace quameVik.Android
{
    /// <summary>The error codes of the live-broadcast server.</summary>
    public enum EN_CLIENT_ERROR_CODE
    {
        SUCCESS = 0,
        SYS_ERROR = 1,
        ROOM_FULL = 2,
        NO_PUBLISH = 3,
        ROOM_FORBIDDEN = 4,
        ROOM_SECRET = 5,
    }
}
