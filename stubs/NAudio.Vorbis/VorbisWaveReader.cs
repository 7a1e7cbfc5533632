// Stand-in for NAudio.Vorbis (NAudio.Vorbis.VorbisWaveReader), which no registry serves. It reads an
// Ogg Vorbis file as a wave stream of 32-bit float samples and hands the decoding on to the served
// NVorbis.
using System;
using System.Collections.Generic;
using NAudio.Wave;
using NVorbis;

namespace NAudio.Vorbis
{
    public class VorbisWaveReader : WaveStream
    {
        private readonly VorbisReader reader;
        private readonly WaveFormat waveFormat;

        public VorbisWaveReader(string fileName)
        {
            reader = new VorbisReader(fileName);
            waveFormat = WaveFormat.CreateIeeeFloatWaveFormat(reader.SampleRate, reader.Channels);
        }

        public override WaveFormat WaveFormat => waveFormat;

        /// <summary>Length in bytes.</summary>
        public override long Length => reader.TotalSamples * waveFormat.BlockAlign;

        /// <summary>Position in bytes.</summary>
        public override long Position
        {
            get => reader.SamplePosition * waveFormat.BlockAlign;
            set => reader.SamplePosition = value / waveFormat.BlockAlign;
        }

        /// <summary>
        /// The samples from the current position to the end (channels interleaved, -1 to 1); reading
        /// them moves the position to the end.
        /// </summary>
        public float[] Samples
        {
            get
            {
                var samples = new List<float>();
                var buffer = new float[waveFormat.SampleRate * waveFormat.Channels];
                int read;
                while ((read = reader.ReadSamples(buffer, 0, buffer.Length)) > 0)
                {
                    for (int i = 0; i < read; i++)
                        samples.Add(buffer[i]);
                }
                return samples.ToArray();
            }
        }

        public override int Read(byte[] buffer, int offset, int count)
        {
            var samples = new float[(count - count % waveFormat.BlockAlign) / 4];
            int read = reader.ReadSamples(samples, 0, samples.Length);
            Buffer.BlockCopy(samples, 0, buffer, offset, read * 4);
            return read * 4;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                reader.Dispose();
            base.Dispose(disposing);
        }
    }
}
