namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base of the ID3v2 frames: a frame says how long its data is, checks itself and writes its
    /// data to a tag stream.
    /// </summary>
    public abstract class Frame
    {
        private FrameFlags mFlags;
        private int mIndexOfID3v2Tag;

        protected Frame()
        {
        }

        protected Frame(FrameFlags flags)
        {
            this.mFlags = flags;
        }

        public FrameFlags Flags
        {
            get { return this.mFlags; }
            set { this.mFlags = value; }
        }

        /// <summary>
        /// Position of the frame among the frames of its ID3v2 tag.
        /// </summary>
        public int IndexOfID3v2Tag
        {
            get { return this.mIndexOfID3v2Tag; }
            set { this.mIndexOfID3v2Tag = value; }
        }

        /// <summary>
        /// Length in bytes of the frame's data.
        /// </summary>
        public int Length
        {
            get { return this.OnGetLength(); }
        }

        public bool IsValid
        {
            get { return this.OnValidating(); }
        }

        /// <summary>
        /// Writes the frame's data for the given ID3v2 minor version (3 or 4).
        /// </summary>
        public void WriteData(TagStream tg, int minorVersion)
        {
            this.OnWritingData(tg, minorVersion);
        }

        protected abstract int OnGetLength();

        protected abstract void OnWritingData(TagStream tg, int MinorVersion);

        protected abstract bool OnValidating();
    }
}
