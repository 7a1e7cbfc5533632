/*
 * Gestures 1 to 6; zero has no name, so a default matches none.
 */
namespace quameVik.Android
{
    public enum SwapDirection
    {
        Click = 1,
        LongClick = 2,
        Left = 3,
        Right = 4,
        Up = 5,
        Down = 6
    }
}
