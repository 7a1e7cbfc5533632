/*
 * Link device kinds numbered explicitly 0 to 11, where None at 0 is also the default value.
 */
namespace quameVik.Android
{
    public enum AirLinkDeviceType
    {
        None = 0,
        Startup = 1,
        Interface = 2,
        WebsocketClosed = 3,
        HeartbeatFailed = 4,
        PhoneIPChanged = 5,
        Manual = 6,
        PSZero = 7,
        InterfaceRetry = 8,
        FileTransfer = 9,
        DataUrlChanged = 10,
        OPENSSL = 11
    }
}
