/*
 * Encryption kinds with explicit codes 0 to 4; None is zero.
 */
namespace quameVik.Android
{
    public enum AirEncryptType
    {
        None = 0,
        DES = 1,
        RSA = 2,
        AES = 3,
        RemoteSupport = 4
    }
}
