// Adapter: part of quameVik.Taglib, handing on to TagLibSharp's TagLib.Mpeg.AudioFile.
namespace quameVik.Taglib.Mpeg
{
    /// <summary>
    /// An MPEG audio (MP3) file.
    /// </summary>
    public class AudioFile : File
    {
        internal AudioFile(TagLib.File file) : base(file)
        {
        }

        /// <summary>
        /// The file's ID3v2 tag, or null when it has none.
        /// </summary>
        public TagLib.Id3v2.Tag ID3v2Tag
        {
            get { return this.GetTag(TagTypes.Id3v2) as TagLib.Id3v2.Tag; }
        }
    }
}
