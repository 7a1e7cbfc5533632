using System;
using System.Runtime.InteropServices;

namespace quameVik.Android
{
    /// <summary>
    /// Sequential layout with Unicode strings, so field order and types must stay in step with the
    /// native structure this is marshalled to or from; reordering fields changes the layout.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    public struct WebRTCStatsReport
    {
        /// <summary>
        /// 收到最后一个包的时间戳
        /// </summary>
        public double last_packet_received_timestamp;
        /// <summary>
        /// 延迟
        /// </summary>
        public double jitter;
        /// <summary>
        /// 时间戳
        /// </summary>
        public Int64 timestamp_us;
        /// <summary>
        /// 发送的字节数
        /// </summary>
        public UInt64 bytes_sent;
        /// <summary>
        /// 接受的字节数
        /// </summary>
        public UInt64 bytes_received;
        /// <summary>
        /// 丢包数
        /// </summary>
        public int packets_lost;
        /// <summary>
        /// 收到的包数
        /// </summary>
        public uint packets_received;
        /// <summary>
        /// 视频宽
        /// </summary>
        public uint frame_width;
        /// <summary>
        /// 视频高
        /// </summary>
        public uint frame_height;
        /// <summary>
        /// 收到的帧数
        /// </summary>
        public uint frames_received;
        /// <summary>
        /// 解码的帧数
        /// </summary>
        public uint frames_decoded;
        /// <summary>
        /// 音频采样率
        /// </summary>
        public uint clock_rate;
        /// <summary>
        /// 编码类型
        /// </summary>
        public string codec_mimeType;
        /// <summary>
        /// 媒体类型
        /// </summary>
        public string kind;
        /// <summary>
        ///本机ip
        /// </summary>
        public string local_ip;
        /// <summary>
        /// 本机网络环境
        /// </summary>
        public string local_candidateType;
        /// <summary>
        /// 本机网络协议 tcp或udp
        /// </summary>
        public string local_protocol;
        /// <summary>
        ///对方ip
        /// </summary>
        public string remote_ip;
        /// <summary>
        /// 对方网络环境
        /// </summary>
        public string remote_candidateType;
        /// <summary>
        /// 对方网络协议 tcp或udp
        /// </summary>
        public string remote_protocol;
    }
}
