using quameVik.Android;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Sizing
{
    /// <summary>
    /// Single shared table that maps a pixel count to the size ToImage rescales to.
    /// </summary>
    internal class SizeRegistry
    {
        static readonly SizeRegistry _shared = new SizeRegistry();

        public Dictionary<int, Size> SizesByKey = new Dictionary<int, Size>() {
            {786432,new Size(1024,768)},
            {589824,new Size(1024,576)},
            {435456,new Size(669,650)},
            {204800,new Size(640,320)},
            { 384480,new Size(256,250)},
            { 57600,new Size(240,240)}
        };

        public static SizeRegistry GetInstance() => _shared;

        private SizeRegistry() { }

        public Size LookupSize(long imgResoliutionSize)
        {
            // A count at or above the first key gets the first size, at or below the last key gets
            // the last size. Counts in between need an exact key; anything else gives an empty
            // Size. 1000000 gives 1024x768.
            if (imgResoliutionSize >= SizesByKey.First().Key)
                return SizesByKey.First().Value;
            else if (imgResoliutionSize <= SizesByKey.Last().Key)
                return SizesByKey.Last().Value;

            foreach (var item in SizesByKey) {
                if (imgResoliutionSize == item.Key)
                    return item.Value;
            }

            return new Size();
        }

        /// <summary>
        /// Returns the key of the first entry with an equal size, or -1.
        /// </summary>
        public int FindKey(Size givenSize)
        {
            foreach (var item in SizesByKey) {
                if (item.Value == givenSize)
                    return item.Key;
            }

            return -1;
        }
    }
}
