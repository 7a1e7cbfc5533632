/*
 * Describes one display by its bounds, indexes, refresh frequency, colour depth, orientation and
 * main flag. It also provides a comparer that orders screens left to right by the left edge of
 * their bounds, then top to bottom, for example when sorting a List<RTCScreen>.
 */
using System.Drawing;
using System.Collections.Generic;

namespace quameVik.Android
{
    public class RTCScreen
    {
        public int ID;
        public string Name;
        public Rectangle Bound;
        public int DisplayIndex;
        public int CollectionIndex;
        public int Frequency;
        public int BitsPerPel;
        public int Orientation;
        public bool IsMain;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // The summary leaves out Frequency, BitsPerPel and IsMain.
            return string.Format("ID={0}, DisplayName={1}, Bound={2}, DisplayIndex={3}, CollectionIndex={4}, Orientation={5}",
                ID, Name, Bound, DisplayIndex, CollectionIndex, Orientation);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public RTCScreen()
        {
            this.Name = string.Empty;
            this.Bound = Rectangle.Empty;
        }
    }

    public class RTCScreenSort : Comparer<RTCScreen>
    {
        //正序, 小到大順序
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override int Compare(RTCScreen a, RTCScreen b)
        {
            Rectangle boundA = a.Bound;
            Rectangle boundB = b.Bound;
            if (boundA.X < boundB.X) return -1;
            if (boundA.X > boundB.X) return 1;
            if (boundA.Y < boundB.Y) return -1;
            if (boundA.Y > boundB.Y) return 1;

            return 0;
        }
    }
}
