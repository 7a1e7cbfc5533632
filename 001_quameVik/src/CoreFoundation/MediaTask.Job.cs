using System.Drawing;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A MediaTask as MediaMaster queues it: what to convert, into what, and how far it is.
    /// </summary>
    public partial class MediaTask
    {
        private MediaTaskState state;
        private string codecName;
        private ConvertMediaType convertMediaType;
        private MediaInfo mediaInfo;
        private string udid;
        private string name;
        private PointF[] waveform;

        public MediaTask()
        {
        }

        public MediaTaskState State
        {
            get { return this.state; }
            set { this.state = value; }
        }

        /// <summary>
        /// The audio codec the converter is asked for (e.g. "libmp3lame"); empty for its default.
        /// </summary>
        public string CodecName
        {
            get { return this.codecName; }
            set { this.codecName = value; }
        }

        public ConvertMediaType ConvertMediaType
        {
            get { return this.convertMediaType; }
            set { this.convertMediaType = value; }
        }

        /// <summary>
        /// Duration, bitrate and sampling of the input, once a waveform pass has read them.
        /// </summary>
        public MediaInfo MediaInfo
        {
            get { return this.mediaInfo; }
            set { this.mediaInfo = value; }
        }

        /// <summary>
        /// The device the result is meant for.
        /// </summary>
        public string Udid
        {
            get { return this.udid; }
            set { this.udid = value; }
        }

        public string Name
        {
            get { return this.name; }
            set { this.name = value; }
        }

        public PointF[] Waveform
        {
            get { return this.waveform; }
            set { this.waveform = value; }
        }

        /// <summary>
        /// The name with every character that a file name may not hold replaced by '_'.
        /// </summary>
        public static string GetValidFileName(string fileName)
        {
            if (string.IsNullOrEmpty(fileName)) return fileName;
            foreach (char c in Path.GetInvalidFileNameChars())
            {
                fileName = fileName.Replace(c, '_');
            }
            return fileName;
        }
    }
}
