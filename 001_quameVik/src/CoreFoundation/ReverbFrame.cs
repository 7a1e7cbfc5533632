/*
 * Stores reverb settings for a frame: one int value per channel and eight byte values for bounces,
 * feedback and premix, each behind a plain property. OnWritingData lays them out as a fixed
 * 12-byte body, and OnGetLength reports the same 12 so that the declared size and the written
 * bytes agree. Any change to the written fields needs a matching change to that count.
 */
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 回响
    /// </summary>
    public class ReverbFrame : Frame
    {
        private int _ReverbLeft;
        private int _ReverbRight;
        private byte _ReverbBouncesLeft;
        private byte _ReverbBouncesRight;
        private byte _ReverbFeedbackLeftToRight;
        private byte _ReverbFeedbackRightToLeft;
        private byte _ReverbFeedbackRightToRight;
        private byte _ReverbFeedbackLeftToLeft;
        private byte _PremixLeftToRight;
        private byte _PremixRightToLeft;

        public int ReverbLeft
        {
            get
            {
                return this._ReverbLeft;
            }
            set
            {
                this._ReverbLeft = value;
            }
        }

        public int ReverbRight
        {
            get
            {
                return this._ReverbRight;
            }
            set
            {
                this._ReverbRight = value;
            }
        }

        public byte ReverbBouncesLeft
        {
            get
            {
                return this._ReverbBouncesLeft;
            }
            set
            {
                this._ReverbBouncesLeft = value;
            }
        }

        public byte ReverbBouncesRight
        {
            get
            {
                return this._ReverbBouncesRight;
            }
            set
            {
                this._ReverbBouncesRight = value;
            }
        }

        public byte ReverbFeedbackLeftToRight
        {
            get
            {
                return this._ReverbFeedbackLeftToRight;
            }
            set
            {
                this._ReverbFeedbackLeftToRight = value;
            }
        }

        public byte ReverbFeedbackRightToLeft
        {
            get
            {
                return this._ReverbFeedbackRightToLeft;
            }
            set
            {
                this._ReverbFeedbackRightToLeft = value;
            }
        }

        public byte ReverbFeedbackRightToRight
        {
            get
            {
                return this._ReverbFeedbackRightToRight;
            }
            set
            {
                this._ReverbFeedbackRightToRight = value;
            }
        }

        public byte ReverbFeedbackLeftToLeft
        {
            get
            {
                return this._ReverbFeedbackLeftToLeft;
            }
            set
            {
                this._ReverbFeedbackLeftToLeft = value;
            }
        }

        public byte PremixLeftToRight
        {
            get
            {
                return this._PremixLeftToRight;
            }
            set
            {
                this._PremixLeftToRight = value;
            }
        }

        public byte PremixRightToLeft
        {
            get
            {
                return this._PremixRightToLeft;
            }
            set
            {
                this._PremixRightToLeft = value;
            }
        }

        protected override void OnWritingData(TagStream tg, int MinorVersion)
        {
            // The two int settings go out first as 2-byte values after a cast to uint, which takes
            // 4 bytes. A value such as 300 fits, but anything above 65535 cannot fit in two bytes.
            tg.Write((uint)this._ReverbLeft, 2);
            tg.Write((uint)this._ReverbRight, 2);
            // The bounce counts come next, one byte each, left before right.
            tg.Write(this.ReverbBouncesLeft);
            tg.Write(this.ReverbBouncesRight);
            // The feedback bytes are written left-to-left, left-to-right, right-to-right,
            // right-to-left, which is not the order the properties are declared in. Keep this
            // sequence when editing, because the bytes carry no labels and only their position
            // tells them apart.
            tg.Write(this.ReverbFeedbackLeftToLeft);
            tg.Write(this.ReverbFeedbackLeftToRight);
            tg.Write(this.ReverbFeedbackRightToRight);
            tg.Write(this.ReverbFeedbackRightToLeft);
            // The two premix bytes end the body, after the six bounce and feedback bytes.
            tg.Write(this.PremixLeftToRight);
            tg.Write(this.PremixRightToLeft);
        }

        protected override bool OnValidating()
        {
            return true;
        }

        protected override int OnGetLength()
        {
            // Must equal the bytes OnWritingData writes: 2 + 2 for the two ints plus 1 for each of
            // the eight byte fields.
            return 12;
        }
    }
}
