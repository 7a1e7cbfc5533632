using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The ID3v1 tag of an MP3 file, as Mp3Info reads it (through TagLibSharp).
    /// </summary>
    public class ID3v1 : IDisposable
    {
        private TagLib.Id3v1.Tag mTag;

        /// <summary>
        /// Takes the file's ID3v1 tag; a file without one leaves this empty.
        /// </summary>
        public void Parse(Taglib.Mpeg.AudioFile file)
        {
            this.mTag = file.GetTag(Taglib.TagTypes.Id3v1) as TagLib.Id3v1.Tag;
        }

        public void Clear()
        {
            this.mTag = null;
        }

        public void Dispose()
        {
            this.Clear();
        }
    }
}
