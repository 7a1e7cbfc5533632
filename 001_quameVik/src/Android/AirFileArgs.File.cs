using System;
using System.IO;

namespace quameVik.Android
{
    /// <summary>
    /// The file side of AirFileArgs: the file on this PC (FilePath, Name) seen as a path, the
    /// download fields of an update package, and the task fields a transfer header carries.
    /// </summary>
    public partial class AirFileArgs
    {
        public AirFileArgs()
        {
        }

        public AirFileArgs(string strFullPath) : this(Path.GetDirectoryName(strFullPath), Path.GetFileName(strFullPath))
        {
        }

        public AirFileArgs(string strDirectory, string strFileName)
        {
            filePath = Path.Combine(strDirectory ?? string.Empty, strFileName ?? string.Empty);
            name = strFileName;
        }

        #region The file on this PC
        /// <summary>The folder of FilePath, with a trailing separator so that a name can be appended.</summary>
        public string DirectoryName
        {
            get
            {
                string dir = Path.GetDirectoryName(filePath ?? string.Empty) ?? string.Empty;
                return dir.Length == 0 || dir.EndsWith(Path.DirectorySeparatorChar.ToString()) ? dir : dir + Path.DirectorySeparatorChar;
            }
        }

        public string FullName
        {
            get { return filePath; }
        }

        /// <summary>The file name; setting it renames FilePath within its folder.</summary>
        public string FileName
        {
            get { return Path.GetFileName(filePath ?? string.Empty); }
            set
            {
                filePath = Path.Combine(DirectoryName, value ?? string.Empty);
                name = value;
            }
        }

        public string FileNameWithoutExt
        {
            get { return Path.GetFileNameWithoutExtension(filePath ?? string.Empty); }
        }

        /// <summary>The extension with its dot; setting it changes the extension of FilePath.</summary>
        public string ExtName
        {
            get { return Path.GetExtension(filePath ?? string.Empty); }
            set { FileName = FileNameWithoutExt + value; }
        }

        public long FileLength { get; set; }
        #endregion

        #region Download of a package
        public string TargetPhonePath { get; set; }
        public string DownURL { get; set; }
        public bool IsProtocol { get; set; }
        /// <summary>Makes room for the file before it is written (AirHelper.CheckFileExist).</summary>
        public Action<AirFileArgs> CreateFileMethod { get; set; }
        public AirFileEndExecHandler EndExec { get; set; }
        /// <summary>The hash the finished file must have; empty when it is not checked.</summary>
        public string CheckSumRequired { get; set; }
        #endregion

        #region Task fields of a transfer header
        public string FileMode { get; set; }
        public long LastWriteTimeSeconds { get; set; }
        public long UniqueId { get; set; }
        public int ProgressMax { get; set; }
        public int ProgressValue { get; set; }
        public TimeSpan ElapsedTime { get; set; }
        public bool IsDoneTransfer { get; set; }
        public long TaskId { get; set; }
        public bool GoingTransfer { get; set; }
        public string Error { get; set; }
        #endregion
    }
}
