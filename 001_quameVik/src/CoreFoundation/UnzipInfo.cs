/*
 * Stores data for unzipping and does no work beyond storing and returning values set through
 * constructors or setters. UnzipInfo carries a filter name with its matching options and, once
 * assigned, the entry name and offset found in the zip. UnzipEventArgs carries a source and target
 * file plus flags that a handler can read or change on the same object.
 */
using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// unzip filter info
    /// </summary>
    public class UnzipInfo
    {
        /// <summary>
        /// 过滤的文件名
        /// </summary>
        private string _FilterName;

        /// <summary>
        /// unzip entry name
        /// </summary>
        private string _EntryName;

        private bool _VagueMatch;

        private bool _KeepExistingPath;

        private bool _IsInfoPlist;

        private long _Offset;

        /// <summary>
        /// 查询的文件名
        /// </summary>
        public string FilterName
        {
            get { return _FilterName; }
            set { _FilterName = value; }
        }

        /// <summary>
        /// zip包里的文件名
        /// </summary>
        public string EntryName
        {
            get { return _EntryName; }
            set { _EntryName = value; }
        }

        /// <summary>
        /// 模糊匹配，查找zip包里的EntryName是否包含Filtername
        /// </summary>
        public bool VagueMatch
        {
            get { return _VagueMatch; }
            set { _VagueMatch = value; }
        }

        /// <summary>
        /// 保留现有路径
        /// </summary>
        public bool KeepExistingPath
        {
            get { return _KeepExistingPath; }
            set { _KeepExistingPath = value; }
        }

        public bool IsInfoPlist
        {
            get { return _IsInfoPlist; }
            set { _IsInfoPlist = value; }
        }

        /// <summary>
        /// file's offset bytes in the zip
        /// </summary>
        public long Offset
        {
            get { return _Offset; }
            set { _Offset = value; }
        }

        /// <summary>
        /// EntryName and Offset start at null and 0, and IsInfoPlist starts at false. They change
        /// only through their setters.
        /// </summary>
        public UnzipInfo(string filterName, bool vagueMath, bool keepExistingPath)
        {
            _FilterName = filterName;

            _VagueMatch = vagueMath;

            _KeepExistingPath = keepExistingPath;
        }

        /// <summary>
        /// Same as the three-argument constructor, plus the IsInfoPlist flag. EntryName and Offset
        /// still start at null and 0.
        /// </summary>
        public UnzipInfo(string filterName, bool vagueMath, bool keepExistingPath, bool isInfoPlist)
        {
            _FilterName = filterName;

            _VagueMatch = vagueMath;

            _KeepExistingPath = keepExistingPath;

            _IsInfoPlist = isInfoPlist;
        }
    }

    /// <summary>
    /// UnzipEventArgs
    /// </summary>
    public class UnzipEventArgs : EventArgs
    {
        
        private bool _MustUnzip;
        /// <summary>
        /// No constructor sets this, so it stays false until it is assigned through CancelUnzip.
        /// </summary>
        private bool _CancelUnzip;

        /// <summary>
        /// sourceFile
        /// </summary>
       private string _SourceFile;
        /// <summary>
        /// targetFile
        /// </summary>
       private string _TargetFile;
        /// <summary>
        /// 是否解压完成
        /// </summary>
        private bool _UnZiped;


        /// <summary>
        /// UnZiped stays false with this constructor.
        /// </summary>
        public UnzipEventArgs(string sourcefile, string targetfile, bool mustUnzip)
        {
            _SourceFile = sourcefile;
            _TargetFile = targetfile;
            _MustUnzip = mustUnzip;
        }

        public UnzipEventArgs(string sourcefile, string targetfile, bool mustUnzip, bool unziped)
        {
            _SourceFile = sourcefile;
            _TargetFile = targetfile;
            _MustUnzip = mustUnzip;
            _UnZiped = unziped;
        }

        public string sourceFile
        {
            get { return _SourceFile; }
        }

        public string targetFile
        {
            get { return _TargetFile; }
        }
        /// <summary>
        /// Read-only. Only the four-argument constructor can make it true.
        /// </summary>
        public bool UnZiped
        {
            get { return _UnZiped; }
        }

        /// <summary>
        /// MustUnzip and CancelUnzip have setters, so a handler's choice stays on this object for
        /// the code that raised the event to read.
        /// </summary>
        public bool MustUnzip
        {
            get { return _MustUnzip; }
            set { _MustUnzip = value; }
        }

        public bool CancelUnzip
        {
            get { return _CancelUnzip; }
            set { _CancelUnzip = value; }
        }
    }
}
