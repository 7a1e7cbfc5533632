/*
 * Three close states, with None first so a default value means None.
 */
namespace quameVik.Components
{
    public enum CloseStatus
    {
        None,
        Close,
        UnClose
    }
}
