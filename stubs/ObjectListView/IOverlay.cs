// Stand-in for ObjectListView's IOverlay (namespace BrightIdeasSoftware), which no registry serves
// here: something drawn over the list after its items.
using System.Drawing;

namespace BrightIdeasSoftware
{
    public interface IOverlay
    {
        /// <summary>Draws the overlay over the list's client area r.</summary>
        void Draw(ObjectListView olv, Graphics g, Rectangle r);
    }
}
