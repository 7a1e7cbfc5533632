// Adapter: the program's tag-library namespace (quameVik.Taglib) handing on to TagLibSharp
// (package TagLibSharp), with only the members the program calls.
using System;

namespace quameVik.Taglib
{
    /// <summary>
    /// A media file opened for its tags; an MPEG audio file comes back as Mpeg.AudioFile.
    /// </summary>
    public class File : IDisposable
    {
        protected readonly TagLib.File mFile;

        protected File(TagLib.File file)
        {
            this.mFile = file;
        }

        public static File Create(string path)
        {
            TagLib.File file = TagLib.File.Create(path);
            if (file is TagLib.Mpeg.AudioFile)
            {
                return new Mpeg.AudioFile(file);
            }
            return new File(file);
        }

        /// <summary>
        /// The combined tag of the file (all its tag kinds merged, the first non-empty value wins).
        /// </summary>
        public Tag Tag
        {
            get { return new Tag(this.mFile); }
        }

        /// <summary>
        /// The tag of the given kind, or null when the file has none.
        /// </summary>
        public TagLib.Tag GetTag(TagTypes type)
        {
            return this.mFile.GetTag((TagLib.TagTypes)type, false);
        }

        public void Dispose()
        {
            this.mFile.Dispose();
        }
    }
}
