/*
 * The SK_ names share values 1 to 4, so ToString may return either name for them.
 */
namespace quameVik.Android
{
    public enum skMouseType
    {
        None = 0,
        MouseDown = 1,
        MouseMove = 2,
        MouseUp = 3,
        MouseWheel = 4,
        SK_MOUSE_DOWN = MouseDown,
        SK_MOUSE_MOVE = MouseMove,
        SK_MOUSE_UP = MouseUp,
        SK_MOUSE_WHELL = MouseWheel
    }
}
