/*
 * Defines the event-argument objects handed to handlers for application install progress and
 * completion, uninstall completion, install-count updates, file deletion and file transfers
 * between phone and PC. Each class only carries values: the raising code fills them through
 * constructors or setters, and handlers read them. Members that have setters, such as Cancel,
 * TransferProgress or FileOperation, let a handler write a value back into the same instance the
 * raiser holds. The one computed value is DataTransferEventArgs.Progress, which derives a whole
 * percentage from the transferred and total sizes. Fields that the chosen constructor does not set
 * keep their type defaults: null, zero or false.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A read-only snapshot of one install step. Every value comes in through a constructor and
    /// there are no setters, so a handler cannot change what the raiser sent. The six constructors
    /// differ in whether a package path, an error number and an error message are supplied, and
    /// anything left out stays null or zero.
    /// </summary>
    public class InstallApplicationEventArgs : EventArgs
    {
        /// <summary>
        /// This stays 0 unless the three- or four-argument constructor that takes LastErrNumber
        /// supplies it, so 0 also covers the case where no number was given.
        /// </summary>
        private long lastErrNumber;
        private string lastErrMsg;
        private InstallapplicationProgress installProgress;
        private string packagePath;

        public InstallApplicationEventArgs(InstallapplicationProgress progress)
        {
            installProgress = progress;
        }

        /// <summary>
        /// When progress comes first, the string is taken as the error message. The overload with
        /// the string first takes it as the package path instead, so argument order decides which
        /// field a lone string fills.
        /// </summary>
        public InstallApplicationEventArgs(InstallapplicationProgress progress, string LastErrMsg)
        {
            installProgress = progress;
            lastErrMsg = LastErrMsg;
        }

        public InstallApplicationEventArgs(InstallapplicationProgress progress, long LastErrNumber, string LastErrMsg)
        {
            installProgress = progress;
            lastErrNumber = LastErrNumber;
            lastErrMsg = LastErrMsg;
        }

        /// <summary>
        /// The package path comes first and there is no error data, so LastErrMsg stays null and
        /// LastErrNumber stays 0.
        /// </summary>
        public InstallApplicationEventArgs(string PackagePath, InstallapplicationProgress progress)
        {
            packagePath = PackagePath;
            installProgress = progress;
        }

        public InstallApplicationEventArgs(string PackagePath, InstallapplicationProgress progress, string LastErrMsg)
        {
            packagePath = PackagePath;
            installProgress = progress;
            lastErrMsg = LastErrMsg;
        }

        public InstallApplicationEventArgs(string PackagePath, InstallapplicationProgress progress, long LastErrNumber, string LastErrMsg)
        {
            packagePath = PackagePath;
            installProgress = progress;
            lastErrNumber = LastErrNumber;
            lastErrMsg = LastErrMsg;
        }

        public InstallapplicationProgress InstallProgress
        {
            get
            {
                return installProgress;
            }
        }

        public long LastErrNumber
        {
            get
            {
                return lastErrNumber;
            }
        }

        public string LastErrMsg
        {
            get
            {
                return lastErrMsg;
            }
        }

        public string PackagePath
        {
            get
            {
                return packagePath;
            }
        }
    }

    /// <summary>
    /// Unlike the install-progress args, all three values here have setters, so a handler may
    /// replace them on the instance it receives.
    /// </summary>
    public class InstallApplicationCompletedEventArgs : EventArgs
    {
        private bool result;
        private string udid;
        private FileSharingPackageInfo info;

        public InstallApplicationCompletedEventArgs(bool blnResult, string identifier, FileSharingPackageInfo item)
        {
            result = blnResult;
            // The identifier parameter is stored in udid and exposed through the UDID property.
            udid = identifier;
            info = item;
        }

        public bool Result
        {
            get
            {
                return result;
            }
            set
            {
                result = value;
            }
        }

        public string UDID
        {
            get
            {
                return udid;
            }
            set
            {
                udid = value;
            }
        }

        public FileSharingPackageInfo Info
        {
            get
            {
                return info;
            }
            set
            {
                info = value;
            }
        }
    }

    public class UninstallApplicationCompletedEventArgs : EventArgs
    {
        private string identifier;

        /// <summary>
        /// The identifier is stored exactly as given, null included, and can later be replaced
        /// through the setter.
        /// </summary>
        public UninstallApplicationCompletedEventArgs(string identifier)
        {
            this.identifier = identifier;
        }

        public string Identifier
        {
            get
            {
                return identifier;
            }
            set
            {
                identifier = value;
            }
        }
    }

    public class UpdateInstallCountArgs : EventArgs
    {
        private int installCount;

        /// <summary>
        /// The count is fixed at construction because the class offers no setter for it.
        /// </summary>
        public UpdateInstallCountArgs(int installCount)
        {
            this.installCount = installCount;
        }

        public int InstallCount
        {
            get
            {
                return installCount;
            }
        }
    }

    /// <summary>
    /// Carries one install event, and which fields are filled depends on the constructor. The
    /// single-package constructors set PackageInfo and leave LstPackageInfos null. The list
    /// constructor sets only the list and the state, so PackageInfo stays null until something
    /// assigns it through its setter.
    /// </summary>
    public class InstallArgs : EventArgs
    {
        private string failFilePath;
        private InstallState installState;
        private bool isProcessing;
        private InstallApplicationEventArgs installApplicationEventArgs;
        private int transferProgress;
        private bool cancel;
        private string errorMsg;
        private PackageInfo packageInfo;
        private List<PackageInfo> lstPackageInfos;
        private CheckFamilySharingStatus checkFamilySharingStatus;

        /// <summary>
        /// This is the only constructor that keeps the nested InstallApplicationEventArgs and an
        /// error message. The other three leave both of them null, so handlers should test for null
        /// before reading through InstallApplicationEventArgs.
        /// </summary>
        public InstallArgs(InstallState state, PackageInfo info, InstallApplicationEventArgs args, string strErrorMsg)
        {
            installState = state;
            packageInfo = info;
            installApplicationEventArgs = args;
            errorMsg = strErrorMsg;
        }

        public InstallArgs(InstallState state, CheckState cState, PackageInfo info)
        {
            installState = state;
            packageInfo = info;
        }

        /// <summary>
        /// The progress value is stored as given, with no range check, and it can be overwritten
        /// later through TransferProgress.
        /// </summary>
        public InstallArgs(InstallState state, PackageInfo info, int progress)
        {
            installState = state;
            packageInfo = info;
            transferProgress = progress;
        }

        /// <summary>
        /// The caller's list reference itself is stored, not a copy, so later additions or removals
        /// on that list show through LstPackageInfos.
        /// </summary>
        public InstallArgs(List<PackageInfo> lstInfo, InstallState state)
        {
            lstPackageInfos = lstInfo;
            installState = state;
        }

        public string FailFilePath
        {
            get
            {
                return failFilePath;
            }
        }

        public InstallState InstallState
        {
            get
            {
                return installState;
            }
        }

        public InstallApplicationEventArgs InstallApplicationEventArgs
        {
            get
            {
                return installApplicationEventArgs;
            }
        }

        public string ErrorMsg
        {
            get
            {
                return errorMsg;
            }
        }

        public int TransferProgress
        {
            get
            {
                return transferProgress;
            }
            set
            {
                transferProgress = value;
            }
        }

        /// <summary>
        /// Starts as false. Because it is writable, a handler can set it on the same instance the
        /// raiser passed in.
        /// </summary>
        public bool Cancel
        {
            get
            {
                return cancel;
            }
            set
            {
                cancel = value;
            }
        }

        public PackageInfo PackageInfo
        {
            get
            {
                return packageInfo;
            }
            set
            {
                packageInfo = value;
            }
        }

        public List<PackageInfo> LstPackageInfos
        {
            get
            {
                return lstPackageInfos;
            }
        }

        public CheckFamilySharingStatus CheckFamilySharingStatus
        {
            get
            {
                return checkFamilySharingStatus;
            }
        }

        public bool IsProcessing
        {
            get
            {
                return isProcessing;
            }
        }
    }

    /// <summary>
    /// Cancel and its false default come from CancelEventArgs, and this subclass adds a path and a
    /// directory flag on top.
    /// </summary>
    public class FileDeleteEventArgs : System.ComponentModel.CancelEventArgs
    {
        private string filePath;
        private bool isDirectory;

        public FileDeleteEventArgs(string strPath)
        {
            // IsDirectory stays false unless it is set afterwards, so a directory path needs the
            // flag set explicitly after construction.
            filePath = strPath;
        }

        public string FilePath
        {
            get
            {
                return filePath;
            }
            set
            {
                filePath = value;
            }
        }

        public bool IsDirectory
        {
            get
            {
                return isDirectory;
            }
            set
            {
                isDirectory = value;
            }
        }
    }

    /// <summary>
    /// A mutable record of one transfer between phone and PC. Nearly every member has a setter, so
    /// the transfer code can keep updating one instance as the work goes on. FileOnPhone and
    /// FileOnPC are the exception, since only the constructors can set them.
    /// </summary>
    public class DataTransferEventArgs : EventArgs
    {
        private string taskID;
        private bool isRetry;
        private string batchID;
        private string nameOnPC;
        private string currentTransferName;
        private string errorMsg;
        private string nameOnPhone;
        private string folderOnPhone;
        private string folderOnPC;
        private string fileOnPhone;
        private long fileSize;
        private long currentFileSize;
        private long transSize;
        private long lastTransSize;
        private int order;
        private int speed;
        private bool isFolder;
        private bool success;
        private bool isUpload;
        private ErrorType errorType;
        private TaskState status;
        private bool pause;
        private object tag;
        private bool cancel;
        private bool hasEnded;
        private bool keepFileOperationSetting;
        private string fileOnPC;
        private string lastErrMsg;

        /// <summary>
        /// This is a public delegate field, not an event. Any holder of the args can assign,
        /// replace or invoke it directly, and it starts out null.
        /// </summary>
        public EventHandler<DataTransferEventArgs> OnFileExsited;

        /// <summary>
        /// Starts as DialogResult.None, the enum's zero value, until something assigns a choice
        /// through FileOperation.
        /// </summary>
        private DialogResult fileOperation;

        /// <summary>
        /// Leaves every member at its default. That includes FileOnPhone and FileOnPC, which have
        /// no setters and so stay null for instances built this way.
        /// </summary>
        public DataTransferEventArgs()
        {
        }

        /// <summary>
        /// Only the two paths are set, so FileSize stays 0 and Progress reads 0 until sizes are
        /// assigned.
        /// </summary>
        public DataTransferEventArgs(string strFileOnPhone, string strFileOnPC)
        {
            fileOnPhone = strFileOnPhone;
            fileOnPC = strFileOnPC;
        }

        /// <summary>
        /// intLastTransSize is an int widened into the long field, so this constructor cannot pass
        /// a last size above int.MaxValue. Setting LastTransSize afterwards can store larger
        /// values.
        /// </summary>
        public DataTransferEventArgs(long lngFileSize, long lngTransSize, int intSpeed, string strFileOnPhone, string strFileOnPC, int intLastTransSize)
        {
            fileSize = lngFileSize;
            transSize = lngTransSize;
            speed = intSpeed;
            fileOnPhone = strFileOnPhone;
            fileOnPC = strFileOnPC;
            lastTransSize = intLastTransSize;
        }

        public bool IsRetry
        {
            get
            {
                return isRetry;
            }
            set
            {
                isRetry = value;
            }
        }

        public bool IsFolder
        {
            get
            {
                return isFolder;
            }
            set
            {
                isFolder = value;
            }
        }

        public bool Success
        {
            get
            {
                return success;
            }
            set
            {
                success = value;
            }
        }

        public string TaskID
        {
            get
            {
                return taskID;
            }
            set
            {
                taskID = value;
            }
        }

        public string BatchID
        {
            get
            {
                return batchID;
            }
            set
            {
                batchID = value;
            }
        }

        public object Tag
        {
            get
            {
                return tag;
            }
            set
            {
                tag = value;
            }
        }

        public bool IsUpload
        {
            get
            {
                return isUpload;
            }
            set
            {
                isUpload = value;
            }
        }

        public string NameOnPC
        {
            get
            {
                return nameOnPC;
            }
            set
            {
                nameOnPC = value;
            }
        }

        public string CurrentTransferName
        {
            get
            {
                return currentTransferName;
            }
            set
            {
                currentTransferName = value;
            }
        }

        public string ErrorMsg
        {
            get
            {
                return errorMsg;
            }
            set
            {
                errorMsg = value;
            }
        }

        public string NameOnPhone
        {
            get
            {
                return nameOnPhone;
            }
            set
            {
                nameOnPhone = value;
            }
        }

        public string FolderOnPhone
        {
            get
            {
                return folderOnPhone;
            }
            set
            {
                folderOnPhone = value;
            }
        }

        public string FolderOnPC
        {
            get
            {
                return folderOnPC;
            }
            set
            {
                folderOnPC = value;
            }
        }

        public string FileOnPhone
        {
            get
            {
                return fileOnPhone;
            }
        }

        public string FileOnPC
        {
            get
            {
                return fileOnPC;
            }
        }

        /// <summary>
        /// Computes a whole percentage from TransSize and FileSize, truncating through integer
        /// division. For example, TransSize 512 of FileSize 2048 gives 51200 / 2048 = 25, and 1 of
        /// 3 gives 100 / 3 = 33. CurrentFileSize plays no part in the result.
        /// </summary>
        public int Progress
        {
            get
            {
                // A zero or negative FileSize, as on a freshly built instance, returns 0 instead
                // of dividing by zero.
                if (fileSize <= 0)
                {
                    return 0;
                }
                // Multiplying before dividing keeps precision that transSize / fileSize * 100
                // would lose, since that order truncates 512 / 2048 to 0 first. The result is not
                // clamped, so a TransSize above FileSize gives more than 100, and a negative
                // TransSize gives a negative value.
                return (int)(transSize * 100 / fileSize);
            }
        }

        /// <summary>
        /// Progress is computed on every read, so setting this changes what Progress reports the
        /// next time it is read.
        /// </summary>
        public long FileSize
        {
            get
            {
                return fileSize;
            }
            set
            {
                fileSize = value;
            }
        }

        public long CurrentFileSize
        {
            get
            {
                return currentFileSize;
            }
            set
            {
                currentFileSize = value;
            }
        }

        /// <summary>
        /// Together with FileSize, this is the only input to Progress, so updating it is what moves
        /// the reported percentage.
        /// </summary>
        public long TransSize
        {
            get
            {
                return transSize;
            }
            set
            {
                transSize = value;
            }
        }

        public string LastErrMsg
        {
            get
            {
                return lastErrMsg;
            }
            set
            {
                lastErrMsg = value;
            }
        }

        public long LastTransSize
        {
            get
            {
                return lastTransSize;
            }
            set
            {
                lastTransSize = value;
            }
        }

        public int Order
        {
            get
            {
                return order;
            }
            set
            {
                order = value;
            }
        }

        public int Speed
        {
            get
            {
                return speed;
            }
            set
            {
                speed = value;
            }
        }

        /// <summary>
        /// Pause, Cancel and HasEnded are separate plain flags. Nothing in this class links them,
        /// so setting one leaves the others unchanged.
        /// </summary>
        public bool Pause
        {
            get
            {
                return pause;
            }
            set
            {
                pause = value;
            }
        }

        public bool Cancel
        {
            get
            {
                return cancel;
            }
            set
            {
                cancel = value;
            }
        }

        public bool HasEnded
        {
            get
            {
                return hasEnded;
            }
            set
            {
                hasEnded = value;
            }
        }

        public TaskState Status
        {
            get
            {
                return status;
            }
            set
            {
                status = value;
            }
        }

        public ErrorType ErrorType
        {
            get
            {
                return errorType;
            }
            set
            {
                errorType = value;
            }
        }

        /// <summary>
        /// Holds the chosen DialogResult for the file operation on this transfer, and stays None
        /// until something sets it.
        /// </summary>
        public DialogResult FileOperation
        {
            get
            {
                return fileOperation;
            }
            set
            {
                fileOperation = value;
            }
        }

        /// <summary>
        /// A plain flag stored next to FileOperation, and this class takes no action on it by
        /// itself.
        /// </summary>
        public bool KeepFileOperationSetting
        {
            get
            {
                return keepFileOperationSetting;
            }
            set
            {
                keepFileOperationSetting = value;
            }
        }
    }
}
