/*
 * Represents an embedded cover picture frame. It keeps a picture type and a picture form in its
 * own fields, and it turns the picture bytes held by BaseFileFrame into a System.Drawing image
 * when asked. The factory, description, length, writing, validation, equality, hash and text
 * members return fixed values (null, zero or true) or write nothing, and none of them read those
 * fields.
 */
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 封面
    /// </summary>
    public class AttachedPictureFrame : BaseFileFrame
    {
        private PictureTypes _PictureType;
        private PictureForms _PictureForm;

        public AttachedPictureFrame(FrameFlags flags) : base(flags)
        {
        }

        public static AttachedPictureFrame Create(FrameFlags flags, Image img)
        {
            return null;
        }

        public PictureTypes PictureType
        {
            get
            {
                return this._PictureType;
            }
            set
            {
                this._PictureType = value;
            }
        }

        public PictureForms PictureForm
        {
            get
            {
                return this._PictureForm;
            }
            set
            {
                this._PictureForm = value;
            }
        }

        public string Description
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        protected override int OnGetLength()
        {
            return 0;
        }

        protected override void OnWritingData(TagStream tg, int MinorVersion)
        {
        }

        protected override bool OnValidating()
        {
            return true;
        }

        public override bool Equals(object obj)
        {
            return true;
        }

        public override int GetHashCode()
        {
            return 0;
        }

        public override string ToString()
        {
            return null;
        }

        public Image Picture
        {
            get
            {
                // Each read wraps the inherited _PictureData bytes in a new stream and decodes a
                // new Image, so every call gives the caller a separate object. The stream is left
                // open because GDI+ needs its source stream for as long as the image lives.
                MemoryStream stream = new MemoryStream(this._PictureData);
                return Image.FromStream(stream);
            }
        }
    }
}
