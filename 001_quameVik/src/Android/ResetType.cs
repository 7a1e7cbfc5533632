/*
 * Three operations 0 to 2, with Clear as the zero default.
 */
namespace quameVik.Android
{
    public enum ResetType
    {
        Clear = 0,
        Get = 1,
        Set = 2
    }
}
