/*
 * Outcomes 0 to 3, with None as the zero default.
 */
namespace quameVik.Android
{
    public enum VirtualType
    {
        None = 0,
        Successed = 1,
        SystemNotSupport = 2,
        DriverInstallFailed = 3
    }
}
