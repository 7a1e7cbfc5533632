/*
 * Lets the vertical scrollbar be resized in the form designer from its top, right and bottom edges
 * only, with no left-edge sizing and no moving.
 */
using quameVik.Components; 
using System.Windows.Forms.Design;

namespace quameVik.Components.Design
{
    internal class tbVerticalScrollbarDesigner : ControlDesigner
    {
        public override SelectionRules SelectionRules
        {
            get
            {
                return SelectionRules.TopSizeable | SelectionRules.RightSizeable | SelectionRules.BottomSizeable;
            }
        }
    }
}
