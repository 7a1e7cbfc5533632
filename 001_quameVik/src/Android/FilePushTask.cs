/*
 * Describes file pushes. FilePushTask keeps counters of the devices that are pushing, failed,
 * succeeded or warned, plus the files to push, and derives a device total and an overall status
 * from those counters. FilePushTaskDetail holds one device's result for a task. The counters are
 * plain settable ints; nothing here updates them, so callers must keep them consistent with the
 * actual pushes.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// 文件推送任务
    /// </summary>
    public class FilePushTask
    {
        private string _taskID;
        private string _fileName;
        /// <summary>
        /// Holds the devices still in progress; while it is above zero, Status reports Pushing
        /// whatever the other counters hold.
        /// </summary>
        private int _pushingCount;
        private int _downloadOption;
        private int _pushFailedCount;
        private int _pushSuccessCount;
        private int _pushWarnningCount;
        private int _fileCount;
        private DateTime _pushTime;
        /// <summary>
        /// Starts as an empty list rather than null, but the setter accepts any list, null
        /// included.
        /// </summary>
        private List<AirFileArgs> _files = new List<AirFileArgs>();
        public string TaskID
        {
            get { return _taskID; }
            set { _taskID = value; }
        }
        public string FileName
        {
            get { return _fileName; }
            set { _fileName = value; }
        }
        /// <summary>
        /// 正在推送中的设备数量
        /// </summary>
        public int PushingCount
        {
            get { return _pushingCount; }
            set { _pushingCount = value; }
        }
        /// <summary>
        /// 0 仅传文件   1 文件且安装
        /// </summary>
        public int DownloadOption
        {
            get { return _downloadOption; }
            set { _downloadOption = value; }
        }
        /// <summary>
        /// 推送失败的设备数量
        /// </summary>
        public int PushFailedCount
        {
            get { return _pushFailedCount; }
            set { _pushFailedCount = value; }
        }
        /// <summary>
        /// 推送成功的设备数量
        /// </summary>
        public int PushSuccessCount
        {
            get { return _pushSuccessCount; }
            set { _pushSuccessCount = value; }
        }

        /// <summary>
        /// 推送警告的设备数量
        /// </summary>
        public int PushWarnningCount
        {
            get { return _pushWarnningCount; }
            set { _pushWarnningCount = value; }
        }

        /// <summary>
        /// 文件数量
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set { _fileCount = value; }
        }
        public DateTime PushTime
        {
            get { return _pushTime; }
            set { _pushTime = value; }
        }
        public List<AirFileArgs> Files
        {
            get { return _files; }
            set { _files = value; }
        }
        /// <summary>
        /// The warning count is left out of the total, so pushing 2, failed 1, success 3 and
        /// warning 4 gives 6.
        /// </summary>
        public int TotalDeviceCount//推送设备总数
        {
            get { return PushingCount + PushFailedCount + PushSuccessCount; }
        }

        /// <summary>
        /// 任务状态
        /// </summary>
        public FilePushStatus Status
        {
            // The checks run in order of precedence: pushing, then failed, then warning. For
            // example, pushing 0, failed 1 and warning 2 gives PushFailed. When all counters are
            // zero the result is PushSuccess, so a task with no devices reads as successful.
            get
            {
                if (PushingCount > 0)
                {
                    return FilePushStatus.Pushing;
                }
                if (PushFailedCount > 0)
                {
                    return FilePushStatus.PushFailed;
                }
                if (PushWarnningCount > 0)
                {
                    return FilePushStatus.PushWarnning;
                }
                return FilePushStatus.PushSuccess;
            }
        }
    }

    /// <summary>
    /// 文件推送任务的执行结果
    /// </summary>
    public class FilePushTaskDetail
    {
        private string _deviceID;
        private string _deviceName;
        private string _taskID;
        /// <summary>
        /// The download status and the detail code share the FilePushDetailStatus type but are kept
        /// in separate fields, and each is set on its own.
        /// </summary>
        private FilePushDetailStatus _downloadDetailStatus;
        private FilePushDetailStatus _detailCode;
        private DeletePushDetailStatus _deleteDetailStatus;
        private DeletePushErrorCode _errorCode;
        public string DeviceID
        {
            get { return _deviceID; }
            set { _deviceID = value; }
        }
        public string DeviceName
        {
            get { return _deviceName; }
            set { _deviceName = value; }
        }
        public string TaskID
        {
            get { return _taskID; }
            set { _taskID = value; }
        }
        public FilePushDetailStatus DownloadDetailStatus
        {
            get { return _downloadDetailStatus; }
            set { _downloadDetailStatus = value; }
        }
        public FilePushDetailStatus DetailCode
        {
            get { return _detailCode; }
            set { _detailCode = value; }
        }
        public DeletePushDetailStatus DeleteDetailStatus
        {
            get { return _deleteDetailStatus; }
            set { _deleteDetailStatus = value; }
        }
        public DeletePushErrorCode ErrorCode
        {
            get { return _errorCode; }
            set { _errorCode = value; }
        }
    }
}
