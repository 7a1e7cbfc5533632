/*
 * Encryption kinds 0 to 4, with None as the zero default.
 */
namespace quameVik.Android
{
    public enum skEncryptType
    {
        None = 0,
        DES = 1,
        RSA = 2,
        AES = 3,
        Cast = 4
    }
}
