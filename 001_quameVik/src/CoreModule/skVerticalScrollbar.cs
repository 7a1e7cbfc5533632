/*
 * Provides a scrollbar whose constructor sets its direction to vertical.
 */
namespace quameVik.CoreModule
{
    public class skVerticalScrollbar : skScrollbar
    {
        public skVerticalScrollbar()
        {
            this.skDirection = skProgressBar.skBarDirection.Vertical;
        }
    }
}
