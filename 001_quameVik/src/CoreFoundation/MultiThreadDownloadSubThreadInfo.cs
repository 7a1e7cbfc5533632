/*
 * Holds the state of one byte range in a multi-threaded download: its bounds, bytes received,
 * retry count, timing and error, plus a link back to the shared download arguments.
 */
using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    ///Single Thread Information
    /// </summary>
    public class MultiThreadDownloadSubThreadInfo
    {
        public Int64 OffSet { get; set; }
        public Int64 SubInfoLenght { get; set; }
        public Int64 From { get; set; }
        public Int64 To { get; set; }
        public Int64 ReceiveLength { get; set; }
        public string Url { get; set; }
        public string ReferenceUrl { get; set; }
        public bool IsCompleted
        {
            get
            {
                // Complete only on exact equality: with From 1000 and To 2000, it is true when
                // ReceiveLength reaches 1000.
                return this.From + this.ReceiveLength == this.To;
            }
        }
        public Int32 RetryCount { get; set; }
        public DateTime StartTime { get; set; }
        public DateTime CompleteTime { get; set; }    
        public Int64 LastReceiveLength { get; set; }
        public double Thruput
        {
            get
            {
                // Bytes per second over StartTime to CompleteTime: 500000 bytes over 2 seconds
                // gives 250000.
                return this.ReceiveLength / ((this.CompleteTime - this.StartTime).TotalSeconds);
            }
        }
        public DownloadError Error { get; set; }
        public MultiThreadDownloadEventArgs MainInfo { get; }
        private void init()
        {
        }
        public MultiThreadDownloadSubThreadInfo(MultiThreadDownloadEventArgs mainInfo)
        {
            // MainInfo has no setter, so this constructor is the only place it is assigned.
            this.MainInfo = mainInfo;
            this.init();
        }
    }
}
