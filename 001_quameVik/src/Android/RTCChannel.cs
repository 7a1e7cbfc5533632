/*
 * Defines the data that a real-time channel hands to its listeners. RTCEventArgs is a property bag
 * for step events: error type and text, a rendered frame with its rotation, frame rate, average
 * encode/decode and quantizer figures, codec name and traffic counters. RTCDataArgs carries a raw
 * byte payload, and RTCSignalData holds a signalling reply. None of these has logic beyond
 * defaults, and string members start empty rather than null.
 */
using System;
using System.Drawing;
using CoreTag;

namespace quameVik.Android
{
    public class RTCEventArgs : EventArgs
    {
        private RTCStep l_step;
        private MqttMethodType l_mtype;
        private RTCErrorType l_errtype;
        private string l_errmsg;
        private int l_rotate;
        private Image l_image;
        private long l_fps;
        private bool l_remote;
        private string l_pid;
        private object l_msgbody;
        private double l_avgQpValue;
		private double l_avgEncodeTime;
		/// <summary>
		/// Backing field for AvgDecodeTime despite its spelling; that property's getter and setter
		/// touch only this field.
		/// </summary>
		private double l_avgDoceTime;
        private string l_codec;
        private long l_speed;
        private long l_speedAll;
        private long l_dataflow;

        public RTCStep Step
        {
            get { return l_step; }
            set { l_step = value; }
        }

        public MqttMethodType MethodType
        {
            get { return l_mtype; }
            set { l_mtype = value; }
        }

        //StepError 对应的错误类型
        public RTCErrorType ErrType
        {
            get { return l_errtype; }
            set { l_errtype = value; }
        }

        //StepError 对应的错误文本
        public string ErrMsg
        {
            get { return l_errmsg; }
            set { l_errmsg = value; }
        }

        public int ImageRotate
        {
            get { return l_rotate; }
            set { l_rotate = value; }
        }

        public Image Image
        {
            get { return l_image; }
            set { l_image = value; }
        }

        public long Fps
        {
            get { return l_fps; }
            set { l_fps = value; }
        }

        public bool IsRemote
        {
            get { return l_remote; }
            set { l_remote = value; }
        }

        public string Pid
        {
            get { return l_pid; }
            set { l_pid = value; }
        }

        /// <summary>
        /// Typed as object, so a handler must cast it to whatever the raiser stored; it is never
        /// initialized and stays null until assigned.
        /// </summary>
        public object SignalBody
        {
            get { return l_msgbody; }
            set { l_msgbody = value; }
        }

        public double AvgQpValue
        {
            get { return l_avgQpValue; }
            set { l_avgQpValue = value; }
        }

        public double AvgEncodeTime
        {
            get { return l_avgEncodeTime; }
            set { l_avgEncodeTime = value; }
        }

        public double AvgDecodeTime
        {
            get { return l_avgDoceTime; }
            set { l_avgDoceTime = value; }
        }

        public string Codec
        {
            get { return l_codec; }
            set { l_codec = value; }
        }

        public long Speed
        {
            get { return l_speed; }
            set { l_speed = value; }
        }

        public long SpeedAll
        {
            get { return l_speedAll; }
            set { l_speedAll = value; }
        }
        public long DataFlow
        {
            get { return l_dataflow; }
            set { l_dataflow = value; }
        }

        /// <summary>
        /// Only the three strings get defaults here. Image and SignalBody remain null and every
        /// numeric field remains zero, so a handler must null-check those two before use.
        /// </summary>
        public RTCEventArgs()
        {
            this.l_errmsg = string.Empty;
            this.l_pid = string.Empty;
            this.l_codec = string.Empty;
        }
    }

    public class RTCDataArgs : EventArgs
    {
        /// <summary>
        /// Public field with no initializer, so it is null unless the code raising the event
        /// assigns an array.
        /// </summary>
        public byte[] Data;
    }

    public class RTCSignalData
    {
        //signal to server, server response code
        public int CodeResponse;
        public string EventType;
        public string Data;

        public RTCSignalData()
        {
            // Starts at int.MinValue rather than 0, so a caller can tell a record whose code was
            // never assigned from one that holds a real code of 0.
            this.CodeResponse = int.MinValue;
            this.EventType = string.Empty;
            this.Data = string.Empty;
        }
    }
}
