/*
 * Auth results 0 to 2, with None as the unset zero value.
 */
namespace quameVik.Android
{
    public enum VDSAuthStatus
    {
        None = 0,
        Success = 1,
        Failed = 2
    }
}
