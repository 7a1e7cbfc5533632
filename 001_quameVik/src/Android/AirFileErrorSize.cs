/*
 * Negative codes from -10000 to -10005, each naming a refused, waiting or failed file transfer.
 */
namespace quameVik.Android
{
    public enum AirFileErrorSize
    {
        Deny = -10000,
        NotEnougtSpace = -10001,
        VerifyFailed = -10002,
        Waiting = -10003,
        CancelBySender = -10004,
        FileInUse = -10005,
    }
}
