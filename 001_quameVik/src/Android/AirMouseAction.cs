/*
 * Mouse action states numbered by order; Down is 0, the default.
 */
namespace quameVik.Android
{
    public enum AirMouseAction
    {
        Down,
        Up,
        Click,
        None
    }
}
