using System;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>One task of MultiThreadDownload's queue, working on its record (ItemInfo).</summary>
    public class MultiThreadDownloadItem : IComparable<MultiThreadDownloadItem>, IComparable
    {
        private readonly MultiThreadDownloadItemInfo _info;

        public MultiThreadDownloadItem(MultiThreadDownloadItemInfo info)
        {
            _info = info ?? new MultiThreadDownloadItemInfo();
            if (_info.SelfDefineInfomation == null)
                _info.SelfDefineInfomation = new SelfDefineInfomation();
            _info.InformationExtend = this;
            Request = new MultiThreadDownloadRequest { RequestUrl = _info.Url };
            IsNew = true;
        }

        public MultiThreadDownloadItemInfo ItemInfo { get { return _info; } }

        public MultiThreadDownloadRequest Request { get; private set; }

        /// <summary>True until the task has been stored once.</summary>
        public bool IsNew { get; set; }

        /// <summary>Set when the worker has finished with the task (done or failed).</summary>
        public bool FinishedFlag { get; set; }

        /// <summary>A second folder the finished file is copied to, when set.</summary>
        public string CoexisSaveDirectory { get; set; }

        public string ItemID { get { return _info.ItemID; } set { _info.ItemID = value; } }

        public string FileGuid { get { return _info.FileGuid; } set { _info.FileGuid = value; } }

        public string ItemName { get { return _info.ItemName; } set { _info.ItemName = value; } }

        public string Categoryname { get { return _info.Categoryname; } set { _info.Categoryname = value; } }

        public int Sort { get { return _info.Sort; } set { _info.Sort = value; } }

        public TaskState State { get { return _info.State; } set { _info.State = value; } }

        public string Url
        {
            get { return _info.Url; }
            set
            {
                _info.Url = value;
                Request.RequestUrl = value;
            }
        }

        /// <summary>The name the file is saved under, in ItemInfo.DirectoryName.</summary>
        public string FileName { get { return _info.FileName; } set { _info.FileName = value; } }

        /// <summary>The full path the file is saved to.</summary>
        public string FullPath { get { return _info.FullPath; } }

        public FileInfo FileInformation { get { return new FileInfo(_info.FullPath); } }

        public long ResourceSize { get { return _info.ResourceSize; } set { _info.ResourceSize = value; } }

        public long ReceiveSize { get { return _info.ReceiveSize; } set { _info.ReceiveSize = value; } }

        public string Sender { get { return _info.Sender; } set { _info.Sender = value; } }

        public string ErrorMessage { get { return _info.ExceptionMessage; } set { _info.ExceptionMessage = value; } }

        public SelfDefineInfomation SelfDefineInfomation
        {
            get { return _info.SelfDefineInfomation; }
            set { _info.SelfDefineInfomation = value; }
        }

        /// <summary>Stores the task's record.</summary>
        public void Save()
        {
            DatebaseInterface._Instance.insertOrUpdateItem(this);
            IsNew = false;
        }

        public int CompareTo(MultiThreadDownloadItem other)
        {
            return other == null ? 1 : Sort.CompareTo(other.Sort);
        }

        int IComparable.CompareTo(object obj)
        {
            return CompareTo(obj as MultiThreadDownloadItem);
        }
    }
}
