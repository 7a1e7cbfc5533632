namespace quameVik.Android
{
    /// <summary>The state kept between the blocks of one resumable upload.</summary>
    public class ResumablePutExtra
    {
        public string MimeType;
        public BlkputRet[] Progresses;
    }
}
