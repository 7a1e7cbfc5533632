/*
 * Keeps a play count for a frame and writes it out as a fixed four-byte value.
 */
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 播放桢
    /// </summary>
    public class PlayCounterFrame : Frame
    {
        protected long _Counter;

        public void AddOne()
        {
            this._Counter += 1L;
        }

        public long Counter
        {
            get
            {
                return this._Counter;
            }
            set
            {
                this._Counter = value;
            }
        }

        protected override int OnGetLength()
        {
            return 4;
        }

        protected override void OnWritingData(TagStream tg, int MinorVersion)
        {
            // The width of 4 passed here matches the length of 4 from OnGetLength. The long is
            // cast to ulong first, and 4 bytes can hold counts up to 4294967295.
            tg.Write((ulong)this._Counter, 4);
        }

        protected override bool OnValidating()
        {
            return true;
        }
    }
}
