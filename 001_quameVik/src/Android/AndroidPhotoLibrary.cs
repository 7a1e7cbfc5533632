using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// Used to sort photos by date
    /// </summary>
    public class DateComparer : IComparer<AndroidFileEntry>
    {
        // using IComparer<AndroidFileEntry> instead of IComparable implementation in AndroidFileEntry
        // as date sorting is not the only way to sort the entries, and keeping this separate is
        // designed more to modularisation. If another way of sorting is needed (i.e. by title etc)
        // a comparer can be created for that too. Sorting algorithm is invoked by OrderBy, Sort etc
        // and takes this class as a parameter.
        public int Compare(AndroidFileEntry x, AndroidFileEntry y)
        {
            // Orders oldest first, and entries with equal dates compare as 0, so their relative
            // order is left to the sort used. A null x or y throws rather than sorting to an end.
            return x.Date.CompareTo(y.Date);
        }
    }

    /// <summary>
    /// One photo folder on the phone. Count is kept apart from Photos so that it survives
    /// serialization, and it is not updated when Photos changes.
    /// </summary>
    public class AndroidPhotoLibrary
    {
        // Using albumn id as unique id
        // unique albumn name not guaranteed
        public string ID { get; set; }

        // Name of the albumn
        // Also name of the folder
        public string Name { get; set; }

        // Thumbnail is ID of the thumbnail used to represent the albumn 
        // Not always set. Should match the filename of a photo in the Photos dictionary
        public string ThumbnailID { get; set; }

        // Derived from Photos.Count, but needs to be settable for serialization
        public int Count { get; set; }

        // Full path on the phone of the folder
        public string FullPath { get; set; }

        // Dictionary containing all Photos in thsi albumn 
        // (200 is default size to show when viewing, but all are downloaded and stored)
        public Dictionary<string, AndroidFileEntry> Photos { get; set; } = new Dictionary<string, AndroidFileEntry>();
    }
}
