// Stand-in for the waveform renderer of NAudio.WaveFormRenderer (SoundFormatRenderer), which no
// registry serves. It turns samples into the outline of their waveform in an area of a given size.
using System;
using System.Drawing;

namespace NAudio.WaveFormRenderer
{
    public class SoundFormatRenderer
    {
        private readonly Size size;

        public SoundFormatRenderer(Size size)
        {
            this.size = size;
        }

        /// <summary>
        /// One point per column of the area: the peak of that column's share of the samples (-1 to 1),
        /// drawn up from the middle line (y = 0 at the top).
        /// </summary>
        public PointF[] Render(float[] samples)
        {
            int columns = size.Width;
            var points = new PointF[columns];
            float middle = size.Height / 2f;
            for (int x = 0; x < columns; x++)
            {
                long from = (long)samples.Length * x / columns;
                long to = Math.Max(from + 1, (long)samples.Length * (x + 1) / columns);
                float peak = 0;
                for (long i = from; i < to && i < samples.Length; i++)
                    peak = Math.Max(peak, Math.Abs(samples[i]));
                points[x] = new PointF(x, middle - Math.Min(peak, 1f) * middle);
            }
            return points;
        }
    }
}
