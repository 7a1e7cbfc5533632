using System;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The MPEG audio frame-header helpers of MediaInfo, and what it reads from a file's container
    /// (through TagLibSharp) for the MP4 family and video.
    /// </summary>
    public partial class MediaInfo
    {
        // Bitrates in kbit/s by bitrate index: MPEG-1 layers 1, 2, 3, then MPEG-2/2.5 layer 1 and
        // layers 2/3.
        private static readonly int[,] BitRates =
        {
            { 0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448, 0 },
            { 0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384, 0 },
            { 0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 0 },
            { 0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256, 0 },
            { 0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160, 0 }
        };

        private static readonly int[] SamplingRatesV1 = { 44100, 48000, 32000 };

        private string mFile;
        private TagLib.Properties mProperties;
        private bool mPropertiesRead;

        /// <summary>
        /// The four bytes at the offset (see TagValue): a marker such as "Xing", "Info", "LAME" as
        /// text, a count as a number. An offset outside the buffer gives an empty string.
        /// </summary>
        private object ReadTagValue(ref byte[] a, int b)
        {
            if (a == null || b < 0 || b + 4 > a.Length) return "";
            bool text = true;
            for (int i = b; i < b + 4; i++)
            {
                char c = (char)a[i];
                if (!(c < 128 && char.IsLetterOrDigit(c))) { text = false; break; }
            }
            return new TagValue(text ? Encoding.ASCII.GetString(a, b, 4) : null, ReadInt(ref a, b));
        }

        /// <summary>
        /// Four bytes read from the buffer: as text they are the marker (when all four are letters
        /// or digits, else their number), as a number their big-endian value.
        /// </summary>
        private struct TagValue : IConvertible
        {
            private readonly string mText;
            private readonly int mNumber;

            public TagValue(string text, int number)
            {
                mText = text;
                mNumber = number;
            }

            public override string ToString() { return mText ?? mNumber.ToString(); }
            public TypeCode GetTypeCode() { return TypeCode.Int32; }
            public int ToInt32(IFormatProvider provider) { return mNumber; }
            public long ToInt64(IFormatProvider provider) { return mNumber; }
            public double ToDouble(IFormatProvider provider) { return mNumber; }
            public string ToString(IFormatProvider provider) { return ToString(); }
            public bool ToBoolean(IFormatProvider provider) { return mNumber != 0; }
            public byte ToByte(IFormatProvider provider) { return Convert.ToByte(mNumber); }
            public char ToChar(IFormatProvider provider) { return Convert.ToChar(mNumber); }
            public DateTime ToDateTime(IFormatProvider provider) { throw new InvalidCastException(); }
            public decimal ToDecimal(IFormatProvider provider) { return mNumber; }
            public short ToInt16(IFormatProvider provider) { return Convert.ToInt16(mNumber); }
            public sbyte ToSByte(IFormatProvider provider) { return Convert.ToSByte(mNumber); }
            public float ToSingle(IFormatProvider provider) { return mNumber; }
            public object ToType(Type conversionType, IFormatProvider provider) { return Convert.ChangeType(mNumber, conversionType, provider); }
            public ushort ToUInt16(IFormatProvider provider) { return Convert.ToUInt16(mNumber); }
            public uint ToUInt32(IFormatProvider provider) { return unchecked((uint)mNumber); }
            public ulong ToUInt64(IFormatProvider provider) { return unchecked((ulong)(uint)mNumber); }
        }

        /// <summary>
        /// The big-endian 32-bit number at the offset; 0 outside the buffer.
        /// </summary>
        private int ReadInt(ref byte[] a, int b)
        {
            if (a == null || b < 0 || b + 4 > a.Length) return 0;
            return (a[b] << 24) | (a[b + 1] << 16) | (a[b + 2] << 8) | a[b + 3];
        }

        /// <summary>
        /// The next multiple of four from the offset.
        /// </summary>
        private int AlignOffset(int b)
        {
            return (b + 3) & ~3;
        }

        private static string ToHexString(byte[] bytes)
        {
            return Common.ToHexString(bytes).ToLowerInvariant();
        }

        private static bool InRange(byte[] a, int b)
        {
            return a != null && b >= 0 && b + 4 <= a.Length;
        }

        /// <summary>
        /// Channel mode of the frame header at the offset: 0 stereo, 1 joint stereo, 2 dual
        /// channel, 3 single channel.
        /// </summary>
        private int MonoOrStereo(ref byte[] a, int b)
        {
            if (!InRange(a, b)) return 0;
            return (a[b + 3] >> 6) & 3;
        }

        /// <summary>
        /// Sampling rate in Hz of the frame header at the offset, for MPEG version "1" or "2"
        /// (MPEG-2 rates are half the MPEG-1 ones); 0 for the reserved index.
        /// </summary>
        private int GetSamplingRate(ref byte[] a, int b, string version)
        {
            if (!InRange(a, b)) return 0;
            int index = (a[b + 2] >> 2) & 3;
            if (index == 3) return 0;
            int rate = SamplingRatesV1[index];
            return version == "1" ? rate : rate / 2;
        }

        /// <summary>
        /// Bitrate in bit/s of the frame header at the offset; 0 when it is free or bad.
        /// </summary>
        private int GetBitRate(ref byte[] a, int b)
        {
            if (!InRange(a, b)) return 0;
            bool mpeg1 = (a[b + 1] & 0x18) == 0x18;
            int layer = 4 - ((a[b + 1] >> 1) & 3);
            if (layer == 4) return 0;
            int index = (a[b + 2] >> 4) & 15;
            int row = mpeg1 ? layer - 1 : (layer == 1 ? 3 : 4);
            return BitRates[row, index] * 1000;
        }

        /// <summary>
        /// Length in bytes of the frame at the offset, for the given layer ("1" to "3") and MPEG
        /// version ("1", else MPEG-2/2.5); 0 when the header gives no bitrate or rate.
        /// </summary>
        private int CalcFrameSize(ref byte[] a, int b, string layer, string version)
        {
            if (!InRange(a, b)) return 0;
            int bitRate = GetBitRate(ref a, b);
            int sampling = GetSamplingRate(ref a, b, version == "1" ? "1" : "2");
            if (bitRate == 0 || sampling == 0) return 0;
            int padding = (a[b + 2] >> 1) & 1;
            if (layer == "1") return (12 * bitRate / sampling + padding) * 4;
            if (layer == "3" && version != "1") return 72 * bitRate / sampling + padding;
            return 144 * bitRate / sampling + padding;
        }

        /// <summary>
        /// Whether a frame header starts at the offset; if so its version, layer, sampling rate,
        /// bitrate, channel mode and flags are taken.
        /// </summary>
        private bool bSearchFrameHead(ref byte[] a, int b)
        {
            if (!InRange(a, b) || a[b] != 255 || !IsFrameHeader(ref a, b)) return false;
            int versionBits = (a[b + 1] >> 3) & 3;
            int layerBits = (a[b + 1] >> 1) & 3;
            int rateIndex = (a[b + 2] >> 2) & 3;
            if (versionBits == 1 || layerBits == 0 || rateIndex == 3) return false;
            mMpegVersion = versionBits == 3 ? "1" : (versionBits == 2 ? "2" : "2.5");
            mLayerVersion = (4 - layerBits).ToString();
            mSampling = GetSamplingRate(ref a, b, mMpegVersion == "1" ? "1" : "2");
            if (mMpegVersion == "2.5") mSampling /= 2;
            mBitRate = GetBitRate(ref a, b);
            switch (MonoOrStereo(ref a, b))
            {
                case 0: mSoundTrack = "Stereo"; break;
                case 1: mSoundTrack = "Joint Stereo"; break;
                case 2: mSoundTrack = "Dual Channel"; break;
                default: mSoundTrack = "Single Channel"; break;
            }
            mCopyRight = ((a[b + 3] & 8) != 0).ToString();
            mOriginal = ((a[b + 3] & 4) != 0).ToString();
            return true;
        }

        /// <summary>
        /// The VBR header's marker after the first frame: "Xing" or "Info", else "NO".
        /// </summary>
        private string GetMp3XingModeText(ref byte[] a)
        {
            foreach (int offset in new int[] { 36, 21, 13 })
            {
                string marker = ReadTagValue(ref a, mframeHead + offset).ToString();
                if (marker == "Xing" || marker == "Info") return marker;
            }
            return "NO";
        }

        /// <summary>
        /// The encoder string of a LAME tag in the first frames (e.g. "LAME3.99r"), or "".
        /// </summary>
        private string GetLameTag(ref byte[] a)
        {
            int limit = Math.Min(a.Length, 64 * 1024) - 9;
            for (int i = 0; i < limit; i++)
            {
                if (a[i] == 'L' && a[i + 1] == 'A' && a[i + 2] == 'M' && a[i + 3] == 'E')
                {
                    return Encoding.ASCII.GetString(a, i, 9).TrimEnd('\0', ' ');
                }
            }
            return "";
        }

        /// <summary>
        /// The file's extension in capitals without the dot, e.g. "MP3".
        /// </summary>
        public string Extension
        {
            get { return mFile == null ? "" : Path.GetExtension(mFile).TrimStart('.').ToUpperInvariant(); }
        }

        private TagLib.Properties ContainerProperties
        {
            get
            {
                if (!mPropertiesRead)
                {
                    mPropertiesRead = true;
                    try
                    {
                        using (TagLib.File file = TagLib.File.Create(mFile))
                        {
                            mProperties = file.Properties;
                        }
                    }
                    catch (Exception)
                    {
                        mProperties = null;
                    }
                }
                return mProperties;
            }
        }

        public int VideoWidth
        {
            get { return ContainerProperties == null ? 0 : ContainerProperties.VideoWidth; }
        }

        public int VideoHeight
        {
            get { return ContainerProperties == null ? 0 : ContainerProperties.VideoHeight; }
        }

        /// <summary>
        /// Sampling rate in Hz of the container's audio stream.
        /// </summary>
        public int SampleRate
        {
            get { return ContainerProperties == null ? 0 : ContainerProperties.AudioSampleRate; }
        }

        /// <summary>
        /// Bitrate in kbit/s of the container's audio stream.
        /// </summary>
        public int AudioBitrate
        {
            get { return ContainerProperties == null ? 0 : ContainerProperties.AudioBitrate; }
        }

        public int AudioChannelCount
        {
            get { return ContainerProperties == null ? 0 : ContainerProperties.AudioChannels; }
        }
    }
}
