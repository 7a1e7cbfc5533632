namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base of the frames that carry a small file: a MIME type and its bytes (an attached picture,
    /// a seller's logo).
    /// </summary>
    public abstract class BaseFileFrame : Frame
    {
        protected string _MimeType;
        protected byte[] _PictureData;

        protected BaseFileFrame()
        {
        }

        protected BaseFileFrame(FrameFlags flags) : base(flags)
        {
        }

        public string MimeType
        {
            get { return this._MimeType; }
            set { this._MimeType = value; }
        }

        public byte[] PictureData
        {
            get { return this._PictureData; }
            set { this._PictureData = value; }
        }
    }
}
