/*
 * Execution results: 1 is success, 0 is default, and the negative codes mark failure or denial.
 */
namespace quameVik.Android
{
    public enum AirExecuteResultStatus
    {
        Default = 0,
        Success = 1,
        Failed = -1,
        PermissionDeny = -4,
        RemotePermissionDeny = -5
    }
}
