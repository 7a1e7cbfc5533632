/*
 * Mouse actions on a form; None is fourth, so the default value is FormMove.
 */
namespace quameVik.Components 
{
    public enum MouseAction 
    {
        FormMove, 
        FormResize, 
        FormFocus, 
        None,
        MouseLeave,
        MouseEnter
    }
}
