using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using NAudio.Vorbis;
using NAudio.Wave;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Opens audio files and measures their waveform (NAudio; Ogg Vorbis through NVorbis).
    /// </summary>
    public class WaveRender
    {
        private static readonly object InstanceLock = new object();
        private static WaveRender instance;
        private MediaInfo mInfo;

        public static WaveRender Instance()
        {
            lock (InstanceLock)
            {
                if (instance == null) instance = new WaveRender();
                return instance;
            }
        }

        /// <summary>
        /// Duration (milliseconds), bitrate (bit/s) and sampling rate of the file opened last.
        /// </summary>
        public MediaInfo Info
        {
            get { return this.mInfo; }
        }

        /// <summary>
        /// The decoded audio of the file, or null when it cannot be read.
        /// </summary>
        public Stream Open(string filePath)
        {
            WaveStream stream;
            try
            {
                if (string.Equals(Path.GetExtension(filePath), ".ogg", StringComparison.OrdinalIgnoreCase))
                {
                    stream = new VorbisWaveReader(filePath);
                }
                else
                {
                    stream = new AudioFileReader(filePath);
                }
            }
            catch (Exception ex)
            {
                LogHelper.LogError(ex);
                return null;
            }
            WaveFormat format = stream.WaveFormat;
            this.mInfo = new MediaInfo(stream.TotalTime.TotalMilliseconds, format.AverageBytesPerSecond * 8, format.SampleRate);
            return stream;
        }

        /// <summary>
        /// Splits the sound into <paramref name="count"/> slices and gives each slice's average
        /// positive sample value.
        /// </summary>
        public WaveformData Peaks(int count, Stream stream)
        {
            WaveStream wave = (WaveStream)stream;
            ISampleProvider samples = wave.ToSampleProvider();
            int channels = wave.WaveFormat.Channels;
            long totalFrames = wave.Length / Math.Max(1, wave.WaveFormat.BlockAlign);
            long framesPerSlice = Math.Max(1, totalFrames / Math.Max(1, count));
            float[] buffer = new float[framesPerSlice * channels];
            List<PointF> points = new List<PointF>();
            for (int slice = 0; slice < count; slice++)
            {
                int read = samples.Read(buffer, 0, buffer.Length);
                if (read <= 0) break;
                double sum = 0;
                int positives = 0;
                for (int i = 0; i < read; i++)
                {
                    if (buffer[i] > 0)
                    {
                        sum += buffer[i];
                        positives++;
                    }
                }
                points.Add(new PointF(slice, positives == 0 ? 0f : (float)(sum / positives)));
            }
            return new WaveformData(points.ToArray());
        }
    }
}
