using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace quameVik.CoreFoundation
{
	public partial class MediaInfo : IDisposable
	{
        private string mMpegVersion;
        private string mLayerVersion;
        private string mCopyRight;
        private string mOriginal;
        private string mSoundTrack;
        private string mMp3FrameCount;
        private string mByteCount;
        private string mPartentBit;
        private string mLameTag;
        private string mMp3XingHead;
        private string mHeadLength;
        private string mCutLength;
        private string mTailLength;
        private double mPlayTime;
        private string mDNA;
        private int mSampling;
        private int mBitRate;
        private int mMp3XingFrames = 0;
        private int mVBRiFrames;
        private int mframeHead = 0;
        private int mMp3Begin = 0;
        private bool bVBR;
        private bool XingHead;
        private bool VBRiHead;
        private string mHash;
        private string mHashVbrOnly;
        private string mHashWithout5Kb;

        public int Padding
        {
            get { return Conversions.ToInteger(mPartentBit); }
        }

        public double Duration
        {
            get { return mPlayTime; }
        }

        public long FrameLength
        {
            get { return Conversions.ToLong(mMp3FrameCount); }
        }

        public string MpegVersion
        {
            get { return mMpegVersion; }
        }

        public string LayerVersion
        {
            get { return mLayerVersion; }
        }

        public string CopyRight
        {
            get { return mCopyRight; }
        }

        public string Original
        {
            get { return mOriginal; }
        }

        public string SoundTrack
        {
            get { return mSoundTrack; }
        }

        public int Sampling
        {
            get { return mSampling; }
        }

        public int BitRate
        {
            get { return mBitRate; }
        }

        public string LameTag
        {
            get { return mLameTag; }
        }

        public int Mp3XingHead
        {
            get { return mframeHead; }
        }

        public int Head
        {
            get { return Conversions.ToInteger(mHeadLength); }
        }

        public int Mp3Begin
        {
            get { return mMp3Begin; }
        }

        public int Tail
        {
            get { return Conversions.ToInteger(mTailLength); }
        }

        public string DNA
        {
            get { return mDNA; }
        }

        public string Hash
        {
            get { return mHash; }
        }

        #region "Constructors"
        /// <summary>
        /// 从mp3音频流数据初始化
        /// </summary>
        public MediaInfo(double duration, int bitrate, int sampling)
		{
			mPlayTime = duration;
			mBitRate = bitrate;
			mSampling = sampling;
		}
		public MediaInfo(byte[] buffer)
		{
			// 4KB to search the first 1024 bytes to find the Frame header
			// If not found we can try search it from the end of file
			var header = new byte[1024 * 4];
			Array.Copy(buffer, header, Math.Min(buffer.Length, 1024*4));
            ParseBuffer(ref header);
		}
		public MediaInfo(string file)
        {
            mFile = file;
            var lBuffer = new byte[64 * 1000 * 1024 * 4];
            using (var reader = File.OpenRead(file))
            {
                reader.Read(lBuffer, 0, 64 * 1000 * 1024 * 4 - 1);
                ParseBuffer(ref lBuffer);
            }
        }
        public MediaInfo(string file, bool loadPlayTime)
        {
            mFile = file;
            var Info = new byte[64 * 1000 * 1024 * 4];
            using (var reader = File.OpenRead(file))
            {
                reader.Read(Info, 0, 64 * 1000 * 1024 * 4 - 1);
                // If not found the frame header, use the following code to search it from the last 524K bytes only, then start from the head of the file
                // to speed the search
                if (FindFrameSync(ref Info) == -1)
                {
                    reader.Position = Math.Max(0, reader.Length - (1024 * 500));
                    //500KB
                    reader.Read(Info, Info.Length - 1024 * 500 - 2, 1024 * 500);
                }
                int xingHead = GetSampling(ref Info, 0);
                FindPadding(ref Info, ref xingHead);
                mMp3XingHead = xingHead.ToString();
                mByteCount = GetFrameSize(ref Info, 0).ToString();
                mMp3FrameCount = FindFrameSync(ref Info).ToString();
                mDNA = GetHashByByteCount(ref Info, Conversions.ToInteger(mByteCount));

                // Search frame head after we got the frame count
                SearchMp3FrameHeader(ref Info, 0);
                SearchMp3FrameHeader(ref Info, mframeHead + 100);
                SearchMp3FrameHeader(ref Info, mframeHead + 500);

                // Get Mp3 play time
                mPlayTime = GetMp3Duration(ref Info);

                // Decide if the file is VBR or CBR
                bVBR = GetVBRorCBR(ref Info);

                // Get XingHead
                if (bVBR)
                {
                    XingHead = CheckXingHead(ref Info, mframeHead);
                    mMp3XingHead = (XingHead ? "YES" : "NO");
                    if (XingHead)
                    {
                        mMp3XingFrames = GetXingFrames(ref Info, mframeHead);
                        mMp3FrameCount = GetXingFrames(ref Info, mframeHead).ToString();
                        mMp3XingHead = GetMp3XingModeText(ref Info);
                    }

                    VBRiHead = GetVBRiHead(ref Info, mframeHead);
                    if (VBRiHead)
                    {
                        mVBRiFrames = GetVBRiFrames(ref Info, mframeHead);
                        mMp3FrameCount = GetVBRiFrames(ref Info, mframeHead).ToString();
                    }
                }

                // Get Lame Tag
                int padding = Padding;
                int headLength = Head;
                int cutLength = Conversions.ToInteger(mCutLength);
                int tailLength = Tail;
                FindPadding(ref Info, ref padding);
                FindPadding(ref Info, ref headLength);
                FindPadding(ref Info, ref cutLength);
                FindPadding(ref Info, ref tailLength);

                mHashWithout5Kb = GetMp3DataHash(ref Info, GetFrameSize(ref Info, mMp3Begin), -1);
                mLameTag = GetLameTag(ref Info);
                FindMp3Begin(ref Info, ref mMp3Begin);
                GetHeadLength(ref Info, ref headLength);
                GetTailLength(ref Info, ref tailLength);
                mHeadLength = headLength.ToString();
                mCutLength = cutLength.ToString();
                mTailLength = tailLength.ToString();
            }
        }
        #endregion

        private void ParseBuffer(ref byte[] a)
        {
            if (FindFrameSync(ref a) == -1)
            {
                if (IsFrameHeader(ref a, 0) == false)
                {
                    mMp3Begin = 0;
                    Array.Copy(a, 0, a, Padding, a.Length - 1 - Padding);
                }
            }
            int xingHead = GetSampling(ref a, 0);
            FindPadding(ref a, ref xingHead);
            mMp3XingHead = xingHead.ToString();
            mByteCount = GetFrameSize(ref a, 0).ToString();
            mMp3FrameCount = FindFrameSync(ref a).ToString();
            mDNA = GetHashByByteCount(ref a, Conversions.ToInteger(mByteCount));

            // Search frame head after we got the frame count
            SearchMp3FrameHeader(ref a, 0);
            SearchMp3FrameHeader(ref a, mframeHead + 100);
            SearchMp3FrameHeader(ref a, mframeHead + 500);

            // Get Mp3 play time
            mPlayTime = GetMp3Duration(ref a);

            // Decide if the file is VBR or CBR
            bVBR = GetVBRorCBR(ref a);

            // Get XingHead
            if (bVBR)
            {
                XingHead = CheckXingHead(ref a, mframeHead);
                mMp3XingHead = (XingHead ? "YES" : "NO");
                if (XingHead)
                {
                    mMp3XingFrames = GetXingFrames(ref a, mframeHead);
                    mMp3FrameCount = GetXingFrames(ref a, mframeHead).ToString();
                    mMp3XingHead = GetMp3XingModeText(ref a);
                }

                VBRiHead = GetVBRiHead(ref a, mframeHead);
                if (VBRiHead)
                {
                    mVBRiFrames = GetVBRiFrames(ref a, mframeHead);
                    mMp3FrameCount = GetVBRiFrames(ref a, mframeHead).ToString();
                }
            }

            // Get Lame Tag
            int padding = Padding;
            int headLength = Head;
            int cutLength = Conversions.ToInteger(mCutLength);
            int tailLength = Tail;
            FindPadding(ref a, ref padding);
            FindPadding(ref a, ref headLength);
            FindPadding(ref a, ref cutLength);
            FindPadding(ref a, ref tailLength);

            mHashWithout5Kb = GetMp3DataHash(ref a, GetFrameSize(ref a, mMp3Begin), -1);
            mLameTag = GetLameTag(ref a);
            FindMp3Begin(ref a, ref mMp3Begin);
            GetHeadLength(ref a, ref headLength);
            GetTailLength(ref a, ref tailLength);
            mHeadLength = headLength.ToString();
            mCutLength = cutLength.ToString();
            mTailLength = tailLength.ToString();
        }

        /// <summary>
        /// Seek MP3 seek 11 one bits sync word, start from first byte
        /// 
        /// </summary>
        /// <returns></returns>
        private int FindFrameSync(ref byte[] info)
        {
            int returnValue = -1;
            bool bFound = false;
            int i;
            int limit = Math.Min(1024 * 1024, info.Length) - 2;
            for (i = 0;i < limit;i++)
            {
                // Find FFF
                if ((info[i] & 255) == 255)
                {
                    if (IsFrameHeader(ref info, i))
                    {
                        bFound = true;
                        break;
                    }
                }
            }
            if (bFound)
                returnValue = i;
            return returnValue;
        }

        /// <summary>
        /// Verify whether the byte at the given offset is the frame header
        /// The integrated algorithm is to search the 11 1 bits and verify the couple of bits indicating the bitrate
        /// If the 2 bits are not zero, they are supposed to be the begin of a frame
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        private bool IsFrameHeader(ref byte[] a, int b)
        {
            if ((a[b + 1] & 240 & 255) != 240)
                return false;
            else if ((a[b + 2] & 6 & 255) == 0)
                return false;
            return true;
        }

        private bool IsMpeg1FrameHeader(ref byte[] a, int b)
        {
            if ((a[b + 1] & 248 & 255) != 248)
                return false;
            else if ((a[b + 2] & 6 & 255) == 0)
                return false;
            return true;
        }

        /// <summary>
        /// Search the mp3 frame header
        /// We are handling corrupt header here
        /// </summary>
        /// <param name="Info"></param>
        /// <param name="index"></param>
        public void SearchMp3FrameHeader(ref byte[] Info, int index)
        {
            int i = index;
            do
            {
                // Find FFF
                if ((Info[i] & 255 & 255) == 255)
                {
                    for (int k = Math.Max(0, i - 3); k <= i + 3; k++)
                    {
                        if (bSearchFrameHead(ref Info, k))
                        {
                            mframeHead = k;
                            return;
                        }
                    }
                }

                i += 1;
            } while (i < Info.Length);
        }

        private bool FindFrameHead(ref byte[] a, int b)
        {
            int i = b;
            int j;
            do
            {
                j = a[i] & 255 & 255;
                if (j == 255)
                {
                    if (IsFrameHeader(ref a, i))
                    {
                        mframeHead = i;
                        return true;
                    }
                }
                i += 1;
            }
            while (i < a.Length - 2);
            return false;
        }

        /// <summary>
        /// Calculate mp3 play time
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        public double GetMp3Duration(ref byte[] info)
        {
            int samplePerFrame = 0;
            int frameSync = Math.Max(0, FindFrameSync(ref info));
            if (IsFrameHeader(ref info, frameSync))
            {
                // Version bits 11 = MPEG-1 ("1"); 10 = MPEG-2, 01 = reserved and 00 = MPEG-2.5 ("0",
                // half the samples in a layer III frame). The two bits after them give the layer:
                // 01 = III, 10 = II, 11 = I.
                string layer = (4 - ((info[frameSync + 1] >> 1) & 3)).ToString();
                if ((info[frameSync + 1] & 24 & 255) == 24)
                    samplePerFrame = GetSamplePerFrame("1", layer);
                else if ((info[frameSync + 1] & 16 & 255) == 16)
                    samplePerFrame = GetSamplePerFrame("0", layer);
                else if ((info[frameSync + 1] & 8 & 255) == 8)
                    samplePerFrame = GetSamplePerFrame("0", layer);
                else if ((info[frameSync + 1] & 0 & 255) == 0)
                    samplePerFrame = GetSamplePerFrame("0", layer);
                mBitRate = GetBitRate(ref info, frameSync);
            }

            // Decide if the file is VBR or CBR
            if (bVBR)
            {
                // Version 1.0
                //First, if available, the Xing header is decoded. After that, the length() of the file in KB is divided by 
                //the nominal bitrate to get the length(). In addition any rendering of the audio (e.g. as WAV files) 
                //consumes some extra space that is not accounted for by the nominal bitrate. Usually, WAV is between 2 and 4% 
                //longer than the length() of the audio as determined by this method.
                if (XingHead)
                {
                    // The Xing Frame count is not very reliable. This can be used for variable encoding files to calc length
                    mMp3XingFrames = GetXingFrames(ref info, mframeHead);
                    mPlayTime = (double)(mMp3XingFrames - 1) * samplePerFrame * 1000 / Sampling;
                    return mPlayTime;
                }

                if (VBRiHead)
                {
                    mVBRiFrames = GetVBRiFrames(ref info, mframeHead);
                    mPlayTime = (double)(mVBRiFrames - 1) * samplePerFrame * 1000 / Sampling;
                    return mPlayTime;
                }
            }

            // If the file contain constart bite rate 
            return getCBRTime(ref info, frameSync);
        }

        public int GetSamplePerFrame(string version, string layer)
        {
            int returnValue = 0;
            switch (layer)
            {
                case "1":
                    returnValue = 384;
                    break;

                case "2":
                    returnValue = 1152;
                    break;

                case "3":
                    if ((version ?? "") == "1")
                        returnValue = 1152;
                    else if ((version ?? "") == "0")
                        returnValue = 576;
                    break;
            }
            return returnValue;
        }

        private int GetCurrentSamplePerFrame()
        {
            int returnValue = 0;
            switch (LayerVersion ?? "")
            {
                case "1":
                    returnValue = 384;
                    break;

                case "2":
                    returnValue = 1152;
                    break;

                case "3":
                    switch (MpegVersion ?? "")
                    {
                        case "1":
                            returnValue = 1152;
                            break;

                        case "0":
                            returnValue = 576;
                            break;
                    }
                    break;
            }
            return returnValue;
        }

        public int GetXingFrames(ref byte[] info, int xingHead)
        {
            int returnValue = 0;
            returnValue = Conversions.ToInteger(ReadTagValue(ref info, xingHead + 2));
            return returnValue;
        }

        //	Name                  Offset   Example   Description
        //-----------------------------------------------------------------------------------
        //	VBRI version ID       00 00    1         Usually 1
        //	Delay                 00 02    0110      Encoder delay added (see LAME tag)
        //	Quality indicator     00 04    0025      Quality indicator, 0 and up
        //	Total bytes           00 06    00258504  Total number of bytes in file
        //	Total frames          00 0A    00001405  Total number of frames in the file
        //	Table of contents     00 0E              See below
        //	Frames per entry      variable 0009      Number of frames per TOC entry
        //	Number of entries     variable 0064      Number of entries (usually 100)
        //	Scale factor          variable 0001
        //	Entry size (bytes)    variable 0002      2 or 4
        //****************************************************************************************
        //	The entry size is determined by the "Total bytes" field above. If the total number of bytes
        //	in the file can be expressed by a 32-bit unsigned number (0x16 hex to 0xFFFFFFFF), 
        //	the entry size is 4 and the TOC entries are longs. Otherwise, the entry size is 2 and
        //	the entries are shorts.

        public int GetVBRiFrames(ref byte[] info, int frameHead)
        {
            int returnValue = 0;
            returnValue = Conversions.ToInteger(ReadTagValue(ref info, frameHead + 50));
            return returnValue;
        }

        public bool CheckXingHead(ref byte[] info, int frameHead)
        {
            //	Field name Field length  Example   Description
            //---------------------------------------------------------------------
            //	Frames flag             00 00 00 01          Indicates whether the Frames field is present
            //	Bytes flag              00 00 00 02          Indicates whether the Bytes field is present
            //	TOC flag                00 00 00 04          Indicates whether the TOC field is present
            //	Quality flag            00 00 00 08          Indicates whether the Quality field is present
            //	Frames                32 00 00 02 4A         Number of audio frames (for VBR only)
            //	Bytes               4 00 0D C1 BE        Number of audio bytes (for VBR only)
            //	TOC (Table of Contents)  100 00 29 2F ... Seek lookup table for more accurate seeking (for VBR only).
            //							Each of the 100 bytes specifies a 1/100th portion of the audio. For example,
            //							byte 0 specifies the position of the audio portion at the 0% mark, byte 1 specifies position at 1%, etc.
            //							The value of each TOC byte must be multiplied by 256 and then divided by the bytes field
            //							to determine the actual fraction of the file that must be skipped when seeking to a certain fraction. For example,
            //							when seeking to the middle (50%) of the audio: fraction to skip = (TOC[50] * 256) / bytes
            //Quality indicator         4 00 00 00 64  0-100. 100 is highest quality
            //------------------------------------------------------------------------
            bool returnValue = false;
            switch (MpegVersion ?? "")
            {
                case "1":
                    switch (MonoOrStereo(ref info, frameHead))
                    {
                        case 0: // Stereo
                        case 1: // Joint Stereo
                        case 2: // Dual Stereo mondifed for VitualDub having 4 byte padding
                            {
                                if (ReadTagValue(ref info, frameHead + 36).ToString() == "Xing")
                                    returnValue = true;
                                else
                                {
                                    if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                        returnValue = true;
                                    else
                                        returnValue = false;
                                }
                                break;
                            }

                        case 3:
                            {
                                // Single Channel
                                if (ReadTagValue(ref info, frameHead + 21).ToString() == "Xing")
                                    returnValue = true;
                                else
                                {
                                    if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                        returnValue = true;
                                    else
                                        returnValue = false;
                                }
                                break;
                            }
                    }
                    break;

                case "2":
                    switch (MonoOrStereo(ref info, frameHead))
                    {
                        case 0: // Stereo
                        case 1: // Joint Stereo
                        case 2: // Dual Stereo
                            {
                                if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                    returnValue = true;
                                else
                                    returnValue = false;
                                break;
                            }

                        case 3:
                            {
                                // Single Channel
                                if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                    returnValue = true;
                                else
                                    returnValue = false;
                                break;
                            }
                    }
                    break;

                case "0":
                    switch (MonoOrStereo(ref info, frameHead))
                    {
                        case 0: // Stereo
                        case 1: // Joint Stereo
                        case 2: // Dual Stereo
                            {
                                if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                    returnValue = true;
                                else if (ReadTagValue(ref info, frameHead + 21).ToString() == "Xing")
                                    returnValue = true;
                                else
                                    returnValue = false;
                                break;
                            }

                        case 3:
                            {
                                // Single Channel
                                if (ReadTagValue(ref info, frameHead - 21).ToString() == "Xing")
                                    returnValue = true;
                                else if (ReadTagValue(ref info, frameHead + 21).ToString() == "Xing")
                                    returnValue = true;
                                else
                                    returnValue = false;
                                break;
                            }
                    }
                    break;

                default:
                    returnValue = false;
                    break;
            }
            return returnValue;
        }

        public bool GetVBRiHead(ref byte[] info, int frameHead)
        {
            int framesOffset = frameHead + 14;
            if (Conversions.ToInteger(ReadTagValue(ref info, framesOffset + 26)) == 79)
            {
                if (Conversions.ToInteger(ReadTagValue(ref info, framesOffset + 27)) == 102)
                {
                    if (Conversions.ToInteger(ReadTagValue(ref info, framesOffset + 28)) == 103)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        public int GetAPELength(ref byte[] Info)
        {
            int returnValue = 0;
            int APEOffset;
            APEOffset = 0;
            for (int i = 1; i <= 124; i += 4)
            {
                if ((ReadTagValue(ref Info, i)).ToString().Equals("APETAGEX"))
                {
                    returnValue = Conversions.ToInteger((Microsoft.VisualBasic.Conversion.Fix((((int)Info[174 + APEOffset / 2] | (int)Info[180 + APEOffset / 2] | (int)Info[180 + APEOffset / 2] | (int)Info[180 + APEOffset / 2] << 16) << 8) / 8) + 32)
                                                    + ((int)Info[110 - APEOffset] + (int)Info[111 - APEOffset] + (int)Info[112 - APEOffset] + (int)Info[113 - APEOffset] << 8));
                    break;
                }
                APEOffset += 32;
            }
            return returnValue;
        }

        public double getCBRTime(ref byte[] info, int frameHead)
        {
            long size = mFile != null ? new FileInfo(mFile).Length : info.Length;
            return mBitRate > 0 ? (double)(size - frameHead) * 8 * 1000 / mBitRate : 0;
        }

        public bool GetVBRorCBR(ref byte[] Info)
        {
            if (GetXingFrames(ref Info, mframeHead) < 700)
                return false;
            else
                return true;
        }

        public string GetHashByByteCount(ref byte[] buffer, int byteCount)
        {
            var md5 = MD5.Create();
            int beginIndex = Conversions.ToInteger(GetFrameSize(ref buffer, mMp3Begin));
            return ToHexString(md5.ComputeHash(buffer, beginIndex, byteCount));
        }

        public string GetHashByFrameCount(ref byte[] buffer, int frameCount)
        {
            var md5 = MD5.Create();
            int actualHashByteCount = Conversions.ToInteger(Operators.MultiplyObject(frameCount, GetBitRate(ref buffer, mframeHead)));
            int beginIndex = Conversions.ToInteger(GetFrameSize(ref buffer, mMp3Begin));
            return ToHexString(md5.ComputeHash(buffer, beginIndex, actualHashByteCount));
        }

        private string GetMp3DataHash(ref byte[] a, int b, int c)
        {
            MemoryStream memoryStream = default;
            var md5 = MD5.Create();
            byte[] mp3hash;
            // Get Mp3 Data Only
            var mp3Data = new byte[Math.Max(0, b - 3)];
            Array.Copy(a, mp3Data, mp3Data.Length);
            if (!(c == -1))
            {
                // Get Tag data only
                var destinationArray = new byte[(int)(a.Length - b)];
                Array.Copy(a, (int)((b + 3 - 1)), destinationArray, 0, (int)(a.Length - b));
                // Get Mp3 data in byte()
                memoryStream = new MemoryStream(511);
                memoryStream.Write(destinationArray, 0, (int)(destinationArray.Length - 1 - 3));
                mp3hash = md5.ComputeHash(memoryStream.ToArray());
            }
            else
            {
                mp3hash = md5.ComputeHash(mp3Data);
            }
            return ToHexString(mp3hash);
        }
        private void ReadPadding(ref byte[] a, int b)
        {
            int padding = ReadInt(ref a, b + 8);
            padding = (Microsoft.VisualBasic.Conversion.Fix(padding / 0x100) << 1) + 0;
            mPartentBit = padding.ToString();
        }

        private string GetCharsText(char[] a, int b, int c)
        {
            string returnValue = "";
            if (b == -1)
                return "";
            for (int i = b - c + 1; i <= b; i++)
                returnValue = returnValue + Conversions.ToString(a[i]);
            return returnValue;
        }

        private int GetModeIndex(string a, string b)
        {
            int returnValue = -1;
            switch (b ?? "")
            {
                case "1":
                    returnValue = 0;
                    break;

                case "2":
                    switch (a ?? "")
                    {
                        case "0":
                            returnValue = 0;
                            break;

                        case "1":
                        case "3":
                            returnValue = 1;
                            break;
                    }
                    break;
            }
            return returnValue;
        }

        private int GetSideInfoSize(string a, string b, string c)
        {
            int returnValue = 0;
            switch (a ?? "")
            {
                case "1":
                    switch (c ?? "")
                    {
                        case "11":
                            returnValue = 32;
                            break;

                        case "01":
                            returnValue = 24;
                            break;

                        case "10":
                            returnValue = 16;
                            break;

                        case "00":
                            returnValue = 0;
                            break;
                    }
                    break;

                case "2":
                    switch (c ?? "")
                    {
                        case "11":
                            returnValue = 48;
                            break;

                        case "01":
                            returnValue = 40;
                            break;

                        case "10":
                            returnValue = 32;
                            break;

                        case "00":
                            returnValue = 0;
                            break;
                    }
                    break;

                default:
                    returnValue = 0;
                    break;
            }
            return returnValue;
        }

        private int GetFrameSize(ref byte[] a, int b)
        {
            int defaultFrameHead = (int)0x152B;
            if ((a[b + 1] & 24 & 255) == 24)
                return CalcFrameSize(ref a, b, "3", "1");
            else if ((a[b + 1] & 16 & 255) == 16)
                return CalcFrameSize(ref a, b, "3", "2");
            else if ((a[b + 1] & 8 & 255) == 8)
                return CalcFrameSize(ref a, b, "2", "3");
            else if ((a[b + 1] & 0 & 255) == 0)
                return CalcFrameSize(ref a, b, "2", "2");

            return defaultFrameHead;
        }

        private int GetSampling(ref byte[] a, int b)
        {
            int returnValue = 0;
            if ((a[b + 1] & 24 & 255) == 24)
                returnValue = GetSamplingRate(ref a, b, "1");
            else if ((a[b + 1] & 16 & 255) == 16)
                returnValue = GetSamplingRate(ref a, b, "1");
            else if ((a[b + 1] & 8 & 255) == 8)
                returnValue = GetSamplingRate(ref a, b, "2");
            else if ((a[b + 1] & 0 & 255) == 0)
                returnValue = GetSamplingRate(ref a, b, "2");
            return returnValue;
        }

        private void FindPadding(ref byte[] a, ref int b)
        {
            //Get Padding Numbers
            b = 1152;
            if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
            {
                b = 1152 + 32;
                if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
                {
                    int tempB = AlignOffset((int)b);
                    if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
                    {
                        b = 1152 - 32;
                        if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
                            b = 0;
                    }
                }
            }
            ReadPadding(ref a, b);
        }

        private void FindMp3Begin(ref byte[] a, ref int b)
        {
            //Get Mp3 Begin
            b = 4608;
            if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
            {
                b = 32768;
                if (ReadTagValue(ref a, b).ToString() != "LAME" && ReadTagValue(ref a, b).ToString() != "Helix")
                    b = 0;
            }
        }

        private void GetHeadLength(ref byte[] a, ref int b)
        {
            if (ReadTagValue(ref a, b).ToString() == "LAME")
                b = 1152;
            else if (ReadTagValue(ref a, b).ToString() == "Helix")
                b = 4608;
            else
                b = 0;
        }

        private void GetTailLength(ref byte[] a, ref int b)
        {
            // Get Tail Length
            if ((a[b + 1] & 1 & 255) == 1)
                b = ((int)b + 1) * 16;
            else
                b = (int)b + (int)a[b + 1];
        }

        #region "IDisposable Support"
        public void Dispose()
        {
            System.GC.SuppressFinalize(this);
        }
        #endregion
    }
}
