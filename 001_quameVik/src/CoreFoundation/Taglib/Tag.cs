// Adapter: part of quameVik.Taglib, handing on to TagLibSharp's combined tag of a file.
using System.Linq;

namespace quameVik.Taglib
{
    public class Tag
    {
        private readonly TagLib.File mFile;
        private readonly TagLib.Tag mTag;

        internal Tag(TagLib.File file)
        {
            this.mFile = file;
            this.mTag = file.Tag;
        }

        public string Title { get { return this.mTag.Title; } }
        public string[] Performers { get { return this.mTag.Performers; } }
        public string Album { get { return this.mTag.Album; } }
        public string[] Genres { get { return this.mTag.Genres; } }
        public string Comment { get { return this.mTag.Comment; } }
        public string[] Composers { get { return this.mTag.Composers; } }
        public uint TrackCount { get { return this.mTag.TrackCount; } }
        public uint Track { get { return this.mTag.Track; } }
        public uint Year { get { return this.mTag.Year; } }
        public uint Disc { get { return this.mTag.Disc; } }
        public uint DiscCount { get { return this.mTag.DiscCount; } }
        public uint BeatsPerMinute { get { return this.mTag.BeatsPerMinute; } }
        public string Lyrics { get { return this.mTag.Lyrics; } }

        /// <summary>
        /// The attached pictures, each as a Picture that also gives its image.
        /// </summary>
        public IPicture[] Pictures
        {
            get { return this.mTag.Pictures.Select(p => (IPicture)new Picture(p)).ToArray(); }
        }

        /// <summary>
        /// The first non-empty unsynchronised lyrics text of the ID3v2 tag, whatever its language
        /// or description; else the Lyrics value.
        /// </summary>
        public string GetLyrics()
        {
            TagLib.Id3v2.Tag id3 = this.mFile.GetTag(TagLib.TagTypes.Id3v2, false) as TagLib.Id3v2.Tag;
            if (id3 != null)
            {
                foreach (TagLib.Id3v2.UnsynchronisedLyricsFrame frame in id3.GetFrames<TagLib.Id3v2.UnsynchronisedLyricsFrame>())
                {
                    if (!string.IsNullOrEmpty(frame.Text)) return frame.Text;
                }
            }
            return this.mTag.Lyrics;
        }
    }
}
