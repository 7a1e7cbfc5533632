/*
 * Mirrors entries of a WebRTC statistics report as plain classes whose lowercase public fields
 * follow the camelCase member names of the W3C webrtc-stats dictionaries. RTCItemBase carries the
 * type, id and timestamp shared by every entry, and RTCRtpBase adds per-stream RTP counters.
 * RTCRtpAudio extends that with concealment counters, and RTCRtpVideo extends the audio class, so
 * a video entry also holds every audio field. Transport, candidate-pair, candidate and codec
 * entries derive straight from the base. Apart from constructors, the only logic lives in computed
 * properties: timestamp selection, IsVideo, candidate type parsing and codec name extraction.
 */
using System;
using System.Drawing.Imaging;
using System.Windows.Forms;
using CoreUtility;
using CoreUtility.Coding;
using CoreTag;
using CoreTag.Message;

namespace quameVik.Android
{
    public class RTCItemBase
    {
        public string type;
        public string id;
        /// <summary>
        /// When positive, this value overrides whatever was assigned through timestamp; zero or a
        /// negative value falls back to the stored one.
        /// </summary>
        public long timestamp_us;

        private long timestampValue;
        /// <summary>
        /// The getter prefers timestamp_us. With timestamp_us = 5000 and timestamp set to 5, it
        /// returns 5000; with timestamp_us = 0, it returns 5. Writing timestamp never touches
        /// timestamp_us, so reading it back can differ from what was written.
        /// </summary>
        public long timestamp
        {
            get
            {
                if (this.timestamp_us > 0L)
                {
                    return timestamp_us;
                }
                return this.timestampValue;
            }
            set
            {
                this.timestampValue = value;
            }
        }

        public RTCItemBase()
        {
            this.type = string.Empty;
            this.id = string.Empty;
        }
    }

    //媒體收發狀態數據；比如某主機向流媒體服務器發送的音頻或視頻幀數，發送碼率，丟包數等
    public class RTCRtpBase : RTCItemBase
    {
        public long ssrc;
        public string kind;
        public string trackId;
        public string transportId;
        public string mediaType;
        public double jitter;
        public long packetsLost;
        public long packetsReceived;
        public long bytesReceived;
        public long packetsSent;
        public long bytesSent;

        public long headerBytesReceived;
        public double jitterBufferDelay;
        public long jitterBufferEmittedCount;
        /// <summary>
        /// Uses a case-insensitive whole-string compare, so "Video" or "VIDEO" count but "video2"
        /// or an empty kind do not. A null kind compares as less than "video" and gives false
        /// without throwing.
        /// </summary>
        public bool IsVideo
        {
            get
            {
                return string.Compare(kind, "video", true) == 0;
            }
        }

        public RTCRtpBase()
        {
            this.kind = string.Empty;
            this.trackId = string.Empty;
            this.transportId = string.Empty;
            this.mediaType = string.Empty;
        }
    }

    //音频RTP收发统计数据
    //https://w3c.github.io/webrtc-stats/#dom-rtcinboundrtpstreamstats-audiolevel
    public class RTCRtpAudio : RTCRtpBase
    {
        public long packetsDiscarded;
        public long fecPacketsReceived;
        public long fecPacketsDiscarded;
        public long totalSamplesReceived;
        public long concealedSamples;
        public long silentConcealedSamples;
        public long concealmentEvents;//丢包事件次数
        public long insertedSamplesForDeceleration;
        public long removedSamplesForAcceleration;
        public long totalAudioEnergy;
        public long totalSamplesDuration;
    }

    //视频RTP收发统计数据
    //https://w3c.github.io/webrtc-stats/#dom-rtcinboundrtpstreamstats-audiolevel
    public class RTCRtpVideo : RTCRtpAudio
    {
        public long lastPacketReceivedTimestamp;
        public long framesReceived;
        public long frameWidth;
        public long frameHeight;
        public long framesDecoded;
        public long keyFramesDecoded;//解码关键帧
        public long framesDropped;//丢包次数
        public double totalDecodeTime;//解码时间
        public double totalInterFrameDelay;
        public double totalSquaredInterFrameDelay;
        public string decoderImplementation;//解码器
        public long firCount;
        public long pliCount;
        public long nackCount;//丢包时请求重发的计数
        public long qpSum;
        public long ScreenWidth;
        public long ScreenHeight;

        public string codecId;
        public string mediaSourceId;
        public string remoteId;
        public long retransmittedPacketsSent;
        public long headerBytesSent;
        public long retransmittedBytesSent;
        public long framesEncoded;//编码帧
        public long keyFramesEncoded;//编码关键帧
        public double totalEncodeTime;//编码时间
        public long totalEncodedBytesTarget;
        public long framesPerSecond;//编码帧率(帧/秒)
        public long framesSent;//发送帧
        public long hugeFramesSent;
        public double totalPacketSendDelay;//发送间隔,应约等于1/(frame fps)秒(近似一帧间隔)

        public string qualityLimitationReason;//主机(host)收发质量反馈应为="" 找得code指向浏览器作质量检查处理 "cpu","bandwidth","other"
        public string qualityLimitationDurations;
        public long qualityLimitationResolutionChanges;
        public string contentType;
        public string encoderImplementation;//编码器
        public long targetBitrate;//编码目标码率(kbps)

        /// <summary>
        /// The base constructors run first and empty kind, trackId, transportId, mediaType, type
        /// and id. This one only empties the string fields declared on the video class itself.
        /// </summary>
        public RTCRtpVideo()
        {
            this.decoderImplementation = string.Empty;
            this.codecId = string.Empty;
            this.mediaSourceId = string.Empty;
            this.remoteId = string.Empty;
            this.qualityLimitationReason = string.Empty;
            this.qualityLimitationDurations = string.Empty;
            this.contentType = string.Empty;
            this.encoderImplementation = string.Empty;
        }
    }

    //RTC的传输层统计数据
    public class RTCTransport : RTCItemBase
    {
        public long bytesSent;
        public long bytesReceived;
        public long packetsSent;
        public long packetsReceived;
        public string dtlsState;
        public string selectedCandidatePairId;
        public string localCertificateId;
        public long selectedCandidatePairChanges;

        public RTCTransport()
        {
            this.dtlsState = string.Empty;
            this.selectedCandidatePairId = string.Empty;
            this.localCertificateId = string.Empty;
        }
    }

    //RTC的网络接口统计数据
    public class RTCCandidatePair : RTCItemBase
    {
        public string transportId;
        public string localCandidateId;
        public string remoteCandidateId;
        public string state;
        public long priority;
        public bool nominated;
        public bool writable;
        public long packetsSent;
        public long packetsReceived;
        public long bytesSent;
        public long bytesReceived;
        public long requestsReceived;
        public long requestsSent;
        public long responsesReceived;
        public long responsesSent;
        public long consentRequestsSent;
        public long packetsDiscardedOnSend;
        public long bytesDiscardedOnSend;
        public double totalRoundTripTime;
        public double currentRoundTripTime;
        public long availableOutgoingBitrate;

        public RTCCandidatePair()
        {
            this.transportId = string.Empty;
            this.localCandidateId = string.Empty;
            this.remoteCandidateId = string.Empty;
            this.state = string.Empty;
        }
    }

    public class RTCCandidate : RTCItemBase
    {
        public string transportId;
        public bool isRemote;
        public string ip;
        public string address;
        public long port;
        public string protocol;
        public string candidateType;
        public long priority;
        /// <summary>
        /// Parses candidateType case-sensitively, so only text matching an enum member name
        /// exactly, or a numeric string, succeeds. The explicit reset to Unknown is needed because
        /// a failed TryParse leaves the out value at the enum's zero value, which need not be
        /// Unknown. Empty or null text therefore yields Unknown.
        /// </summary>
        public RTCCandidateType Type
        {
            get
            {
                RTCCandidateType candidateType = RTCCandidateType.Unknown;
                if (!Enum.TryParse<RTCCandidateType>(this.candidateType, out candidateType))
                {
                    candidateType = RTCCandidateType.Unknown;
                }
                return candidateType;
            }
        }

        public RTCCandidate()
        {
            this.transportId = string.Empty;
            this.ip = string.Empty;
            this.address = string.Empty;
            this.protocol = string.Empty;
            this.candidateType = string.Empty;
        }
    }

    public class RTCCodec : RTCItemBase
    {
        public string mimeType;
        public string transportId;
        public string payloadType;
        public string clockRate;
        public string sdpFmtpLine;
        public string channels;
        /// <summary>
        /// Splits mimeType on '/' and returns the second part only when there are exactly two parts
        /// and the first begins with "video" or "audio", ignoring case. Otherwise it returns
        /// mimeType unchanged. So "video/VP8" gives "VP8", "application/x" stays whole, "video/a/b"
        /// has three parts and stays whole, and an empty mimeType splits into one empty part and
        /// returns empty.
        /// </summary>
        public string CodecName
        {
            get
            {
                string result = this.mimeType;
                string[] array = this.mimeType.Split(new char[]
                {
                    '/'
                });
                if (array.Length == 2)
                {
                    if (array[0].StartsWith("video", StringComparison.OrdinalIgnoreCase))
                    {
                        result = array[1];
                    }
                    else if (array[0].StartsWith("audio", StringComparison.OrdinalIgnoreCase))
                    {
                        result = array[1];
                    }
                }
                return result;
            }
        }

        public RTCCodec()
        {
            this.mimeType = string.Empty;
            this.transportId = string.Empty;
            this.payloadType = string.Empty;
            this.clockRate = string.Empty;
            this.sdpFmtpLine = string.Empty;
            this.channels = string.Empty;
        }
    }
}
