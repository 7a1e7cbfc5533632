using System.Drawing;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The waveform of an audio file as WaveRender measures it.
    /// </summary>
    public class WaveformData
    {
        private readonly PointF[] mHiAveragePeaks;

        public WaveformData(PointF[] hiAveragePeaks)
        {
            this.mHiAveragePeaks = hiAveragePeaks;
        }

        /// <summary>
        /// One point per slice of the sound: X the slice's number, Y the average of its positive
        /// sample values (0 to 1).
        /// </summary>
        public PointF[] HiAveragePeaks
        {
            get { return this.mHiAveragePeaks; }
        }
    }
}
