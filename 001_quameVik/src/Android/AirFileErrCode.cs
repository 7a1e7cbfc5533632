/*
 * File operation results: zero is default, one is success, and the negative codes mark failures.
 */
namespace quameVik.Android
{
    public enum AirFileErrCode
    {
        Default = 0,
        Success = 1,
        LinkFailed = -1,
        DiskFull = -2,
        SingleFileTooLarge = -3,
        PermissionDenied = -4,
        DataFlow = -5
    }
}
