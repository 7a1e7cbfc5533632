/*
 * Four sides 0 to 3, with sub as the zero default.
 */
namespace quameVik.Android
{
    public enum lbsSide
    {
        sub = 0,
        pub = 1,
        web = 2,
        phone = 3
    }
}
