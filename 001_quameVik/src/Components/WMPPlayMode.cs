/*
 * Four play mode settings with explicit values 0 to 3.
 */
namespace quameVik.Components
{
    public enum WMPPlayMode
    {
        autoRewind = 0,
        showFrame = 1,
        shuffle = 2,
        loop = 3
    }
}
