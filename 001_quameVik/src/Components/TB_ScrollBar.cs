/*
 * Scroll codes 0 to 4.
 */
namespace quameVik.Components
{
    public enum TB_ScrollBar
    {
        SB_LINEUP = 0,
        SB_LINEDOWN = 1,
        SB_PAGEUP = 2,
        SB_PAGEDOWN = 3,
        SB_THUMBPOSITION = 4,


        /// <summary>
        /// SB_HORZ and SB_VERT reuse 0 and 1, so the caller must supply the meaning.
        /// </summary>
        SB_HORZ = SB_LINEUP,
        SB_VERT = SB_LINEDOWN
    }
}
