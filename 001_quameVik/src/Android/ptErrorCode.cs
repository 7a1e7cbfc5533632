/*
 * Only 0, 60 and 61 are named; other cast integers have no name.
 */
namespace quameVik.Android
{
    public enum ptErrorCode
    {
        None = 0,
        kETIMEDOUT = 60,
        kECONNREFUSED = 61,
    }
}
