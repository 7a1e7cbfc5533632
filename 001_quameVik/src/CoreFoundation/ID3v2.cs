using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The ID3v2 tag of an MP3 file, as Mp3Info reads it (through TagLibSharp).
    /// </summary>
    public class ID3v2 : IDisposable
    {
        private TagLib.Id3v2.Tag mTag;

        /// <summary>
        /// Takes the file's ID3v2 tag; a file without one leaves this empty.
        /// </summary>
        public void Parse(Taglib.Mpeg.AudioFile file)
        {
            this.mTag = file.ID3v2Tag;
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
