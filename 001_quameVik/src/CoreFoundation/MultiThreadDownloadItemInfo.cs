using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The record of one download task: what to fetch, where it goes, its state and progress.
    /// MultiThreadDownloadDB stores it; a MultiThreadDownloadItem works on it.
    /// </summary>
    public class MultiThreadDownloadItemInfo
    {
        public MultiThreadDownloadItemInfo()
        {
            ItemID = string.Empty;
            FileGuid = string.Empty;
            SelfDefineInfomation = new SelfDefineInfomation();
        }

        /// <summary>A copy of the item's record, pointing back at the item (InformationExtend).</summary>
        public MultiThreadDownloadItemInfo(MultiThreadDownloadItem item) : this()
        {
            if (item == null)
                return;
            CopyFrom(item.ItemInfo);
            InformationExtend = item;
        }

        public string ItemID { get; set; }

        /// <summary>Tells apart tasks of the same ItemID (several files of one item).</summary>
        public string FileGuid { get; set; }

        public string ItemName { get; set; }

        public string ImageUri { get; set; }

        public string Categoryname { get; set; }

        /// <summary>Queue order: lower values start first.</summary>
        public int Sort { get; set; }

        public TaskState State { get; set; }

        /// <summary>The address the file is fetched from.</summary>
        public string Url { get; set; }

        /// <summary>The folder the file is saved to, ending with a separator.</summary>
        public string DirectoryName
        {
            get { return _directoryName; }
            set
            {
                _directoryName = value;
                if (!string.IsNullOrEmpty(value) && !value.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) && !value.EndsWith("/"))
                    _directoryName = value + System.IO.Path.DirectorySeparatorChar;
            }
        }

        private string _directoryName;

        /// <summary>The name the file is saved under (a full path is taken as it is).</summary>
        public string FileName { get; set; }

        public string FullPath
        {
            get
            {
                if (string.IsNullOrEmpty(FileName) || System.IO.Path.IsPathRooted(FileName))
                    return FileName;
                return (DirectoryName ?? string.Empty) + FileName;
            }
        }

        public string FileNameWithOutExt
        {
            get { return System.IO.Path.GetFileNameWithoutExtension(FileName ?? string.Empty); }
        }

        private string _extentGuess;

        /// <summary>The file's extension with its dot (and the " (n)" a renamed copy gets); by default the name's extension.</summary>
        public string ExtentGuess
        {
            get { return _extentGuess ?? System.IO.Path.GetExtension(FileName ?? string.Empty); }
            set { _extentGuess = value; }
        }

        public long ResourceSize { get; set; }

        public long ReceiveSize { get; set; }

        /// <summary>Who sent the file (device or account), for the transfer lists.</summary>
        public string Sender { get; set; }

        /// <summary>Why the last run failed; empty when it did not.</summary>
        public string ExceptionMessage { get; set; }

        /// <summary>The kind of the last failure; None when it did not fail.</summary>
        public MultiThreadDownloadError Error { get; set; }

        public DateTime CreateTime { get; set; }

        public SelfDefineInfomation SelfDefineInfomation { get; set; }

        /// <summary>The item this record belongs to, when there is one.</summary>
        public object InformationExtend { get; set; }

        internal void CopyFrom(MultiThreadDownloadItemInfo other)
        {
            ItemID = other.ItemID;
            FileGuid = other.FileGuid;
            ItemName = other.ItemName;
            ImageUri = other.ImageUri;
            Categoryname = other.Categoryname;
            Sort = other.Sort;
            State = other.State;
            Url = other.Url;
            DirectoryName = other.DirectoryName;
            FileName = other.FileName;
            _extentGuess = other._extentGuess;
            ResourceSize = other.ResourceSize;
            ReceiveSize = other.ReceiveSize;
            Sender = other.Sender;
            ExceptionMessage = other.ExceptionMessage;
            CreateTime = other.CreateTime;
            SelfDefineInfomation = other.SelfDefineInfomation == null ? new SelfDefineInfomation() : other.SelfDefineInfomation.Clone();
        }

        /// <summary>Puts this record's descriptive fields (name, image, category, address, extra record) into the item; its state and progress stay.</summary>
        public void MergeWithDownloadItem(MultiThreadDownloadItem item)
        {
            MultiThreadDownloadItemInfo target = item.ItemInfo;
            target.ItemName = ItemName;
            target.ImageUri = ImageUri;
            target.Categoryname = Categoryname;
            if (!string.IsNullOrEmpty(Url))
                target.Url = Url;
            if (SelfDefineInfomation != null)
            {
                target.SelfDefineInfomation.JsonInfo = SelfDefineInfomation.JsonInfo;
                target.SelfDefineInfomation.OtherInformation = SelfDefineInfomation.OtherInformation;
            }
        }
    }
}
