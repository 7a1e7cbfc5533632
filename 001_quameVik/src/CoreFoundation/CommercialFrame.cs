/*
 * Holds the fields of a commercial-information frame: a price, a valid-until date, a contact URL,
 * how the item is received and the seller's name. Each one sits in a protected field behind a
 * property. Price has only a getter, so it can change only through the protected _Price field, in
 * this class or in a subclass. Length, writing and validation return fixed results, and LogoExists
 * always reports true.
 */
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 桢
    /// </summary>
    public class CommercialFrame : BaseFileFrame
    {
        protected Price _Price;
        protected SDate _ValidUntil;
        protected string _ContactUrl;
        protected CommercialFrame.RecievedAsEnum _RecievedAs;
        protected string _SellerName;

        /// <summary>
        /// The members take the implicit values 0 to 9 in order, from Other = 0 to Unknown = 9, so
        /// a _RecievedAs field that was never set reads as Other.
        /// </summary>
        public enum RecievedAsEnum
        {
            Other,
            StandardCdAlbum,
            CompressedAudio,
            FileOverInternet,
            StreamOverInternet,
            AsNoteSheet,
            AsNoteSheetInBook,
            MusicOnOtherMedia,
            NonMusicalMerchandise,
            Unknown
        }

        public Price Price
        {
            get
            {
                return this._Price;
            }
        }

        public SDate ValidUntil
        {
            get
            {
                return this._ValidUntil;
            }
            set
            {
                this._ValidUntil = value;
            }
        }

        public string ContactUrl
        {
            get
            {
                return this._ContactUrl;
            }
            set
            {
                this._ContactUrl = value;
            }
        }

        public CommercialFrame.RecievedAsEnum RecievedAs
        {
            get
            {
                return this._RecievedAs;
            }
            set
            {
                this._RecievedAs = value;
            }
        }

        public string SellerName
        {
            get
            {
                return this._SellerName;
            }
            set
            {
                this._SellerName = value;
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

        public bool LogoExists
        {
            get
            {
                return true;
            }
        }
    }
}
