namespace quameVik.CoreFoundation
{
    /// <summary>
    /// One conversion job. Every field is set by callers; the class itself does no validation, so
    /// FileSize and Duration stay 0 and paths stay null until assigned. Status starts at
    /// MediaConvertStatus's default (zero) value.
    /// </summary>
    public class MediaConvertInfo
    {
        /// <summary>
        /// 名字
        /// </summary>
        private string _Name;
        /// <summary>
        /// 输入地址
        /// </summary>
        private string _InputPath;
        /// <summary>
        /// 输出地址
        /// </summary>
        private string _OutputPath;
        /// <summary>
        /// Mp3格式
        /// </summary>
        private string _Format;
        /// <summary>
        /// 文件大小
        /// </summary>
        private long _FileSize;
        /// <summary>
        /// 长度
        /// </summary>
        private double _Duration;
        /// <summary>
        /// 状态
        /// </summary>
        private MediaConvertStatus _Status;

        /// <summary>
        /// 名字
        /// </summary>
        public string Name { get { return _Name; } set { _Name = value; } }

        /// <summary>
        /// 输入地址
        /// </summary>
        public string InputPath { get { return _InputPath; } set { _InputPath = value; } }

        /// <summary>
        /// 输出地址
        /// </summary>
        public string OutputPath { get { return _OutputPath; } set { _OutputPath = value; } }

        /// <summary>
        /// Mp3格式
        /// </summary>
        public string Format { get { return _Format; } set { _Format = value; } }

        /// <summary>
        /// 文件大小
        /// </summary>
        public long FileSize { get { return _FileSize; } set { _FileSize = value; } }

        /// <summary>
        /// 长度
        /// </summary>
        public double Duration { get { return _Duration; } set { _Duration = value; } }

        /// <summary>
        /// 状态
        /// </summary>
        public MediaConvertStatus Status { get { return _Status; } set { _Status = value; } }
    }
}
