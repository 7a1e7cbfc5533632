/*
 * Three display modes numbered 1 to 3; zero, the default, has no name.
 */
namespace quameVik.Components
{
    public enum tbBarPageDisplayMode
    {
        Page = 1,
        Line = 2,
        SearchMode = 3
    }
}
