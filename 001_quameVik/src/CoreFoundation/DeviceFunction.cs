/*
 * Declares part of the abstract device-function class with its install, media and wallpaper entry
 * points, the event argument types for those operations, and plain SMS data holders. The list
 * overload of application install passes a non-empty list to FuncInstallApplicationMulti and
 * otherwise returns an empty dictionary. Groups hold their messages, and messages hold their
 * pictures. Groups compare equal by GroupID and sort newest first by GroupDate.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;

namespace quameVik.CoreFoundation
{
    public abstract partial class DeviceFunction
    {
        private Image mDeviceIcon;

        public event EventHandler<FuncDeviceIconEventArgs> DeviceIconEvent;

        /// <summary>
        /// Handlers get the package file list and a dictionary result through
        /// FuncAppFilesEventArgs.
        /// </summary>
        public event EventHandler<FuncAppFilesEventArgs> InstallApplicationEvent;

        public event EventHandler<FuncMediaFilesEventArgs> AddMediaEvent;

        public event EventHandler<FuncFilesEventArgs> AddWallpaperEvent;

        /// <summary>
        /// 方法:FuncInstallApplication(string packageFile)
        /// 功能:安装应用程序
        /// </summary>
        public Dictionary<string, string> FuncInstallApplication(string packageFile)
        {
            return new Dictionary<string, string>();
        }

        /// <summary>
        /// 方法:FuncInstallApplication(List<string> listPackageFiles)
        /// 功能:安装应用程序
        /// </summary>
        public Dictionary<string, string> FuncInstallApplication(List<string> listPackageFiles)
        {
            // Starts as an empty dictionary, so a null or empty list yields an empty result rather
            // than null. Only a list with at least one entry reaches FuncInstallApplicationMulti,
            // whose dictionary then replaces this one.
            Dictionary<string, string> ret = new Dictionary<string, string>();
            if (listPackageFiles != null && listPackageFiles.Count > 0)
            {
                ret = this.FuncInstallApplicationMulti(listPackageFiles);
            }
            return ret;
        }

        /// <summary>
        /// 方法:FuncAddMedia(string strFile)
        /// 功能:增加媒体文件
        /// </summary>
        public bool FuncAddMedia(string strFile, MediaKind kind)
        {
            return true;
        }

        /// <summary>
        /// 方法:FuncAddMedia(List<string> listFiles),这里只能是video
        /// 功能:增加媒体文件
        /// </summary>
        public bool FuncAddMedia(List<string> listFiles, MediaKind kind)
        {
            return true;
        }
        public bool FuncAddWallpaper(string strFile)
        {
            return true;
        }

        public bool FuncAddWallpaper(List<string> listFiles)
        {
            return true;
        }
    }

    public class FuncDeviceIconEventArgs : EventArgs
    {
        private Image mDeviceIcon;

        public Image DeviceIcon
        {
            get
            {
                return mDeviceIcon;
            }
            set
            {
                mDeviceIcon = value;
            }
        }
    }
    public class FuncAppFilesEventArgs : FuncFilesEventArgs
    {
        private Dictionary<string, string> mResult;

        /// <summary>
        /// The new modifier hides the base bool Result rather than overriding it. Code holding this
        /// object as FuncFilesEventArgs reads and writes the bool, while code typed as
        /// FuncAppFilesEventArgs sees the dictionary, so both values exist side by side.
        /// </summary>
        public new Dictionary<string, string> Result
        {
            get
            {
                return mResult;
            }
            set
            {
                mResult = value;
            }
        }
    }
    public class FuncMediaFilesEventArgs : FuncFilesEventArgs
    {
        private MediaKind mMediaKind;

        public MediaKind MediaKind
        {
            get
            {
                return mMediaKind;
            }
            set
            {
                mMediaKind = value;
            }
        }
    }
    /// <summary>
    /// Base arguments shared by the app and media variants: a file list, which is null until
    /// assigned, and a success flag, which is false until set.
    /// </summary>
    public class FuncFilesEventArgs : EventArgs
    {
        private List<string> mFiles;
        private bool mResult;
        public List<string> Files
        {
            get
            {
                return mFiles;
            }
            set
            {
                mFiles = value;
            }
        }

        public bool Result
        {
            get
            {
                return mResult;
            }
            set
            {
                mResult = value;
            }
        }
    }
}
namespace quameVik.CoreFoundation
{
    public class SMSMessage
    {
        /// <summary>
        /// String fields start as empty strings, so readers need no null checks unless a caller
        /// assigns null. CreateDate stays DateTime.MinValue when never set.
        /// </summary>
        public string MessageROWID = "";

        public string GroupID = "";

        public string Country = "";

        public string PhoneNumber = "";

        public string Name = "";

        public DateTime CreateDate;

        public string Content = "";

        public bool IsSend;

        public SMSSendRecieveStatus SendRecieveStatus;

        public bool Read;
        /// <summary>
        /// Starts empty, not null, so a message with no pictures can be enumerated directly.
        /// </summary>
        public List<SMSMessagePic> Pics = new List<SMSMessagePic>();

        public string Title = "";
    }

    public class SMSGroup
    {
        public string GroupROWID = "";

        public string GroupID = "";

        public string GroupName = "";

        public string PhoneNumber = "";

        public string Country = "";

        /// <summary>
        /// MessageCount is a separate field and is not derived from this list's Count in the code
        /// here.
        /// </summary>
        public List<SMSMessage> Messages = new List<SMSMessage>();

        public DateTime GroupDate;

        public string AddressID = "";

        public int MessageCount;

        public string Summary = "";

        /// <summary>
        /// Equality rests on GroupID alone: two groups with the same GroupID but different names or
        /// messages are equal. Null or a non-SMSGroup object gives false.
        /// List&lt;SMSGroup&gt;.Contains, IndexOf and Remove rely on this.
        /// </summary>
        public override bool Equals(object obj)
        {
            SMSGroup other = obj as SMSGroup;
            return other != null && other.GroupID == this.GroupID;
        }
    }

public class SMSGroupComparer : IComparer<SMSGroup>
    {

        /// <summary>
        /// Both arguments must be non-null, because GroupDate is read from each. Example: a group
        /// dated day 5 against one dated day 3 returns a negative value, placing day 5 first. Equal
        /// dates return 0, and because List.Sort is not stable, their relative order may change.
        /// </summary>
        public int Compare(SMSGroup x, SMSGroup y)
        {
            // Ordering rests only on GroupDate.
            // Newest first: GroupDate of y is compared against x, so a later date sorts ahead
            // of an earlier one.
            return DateTime.Compare(y.GroupDate, x.GroupDate);
        }
    }
}
namespace quameVik.CoreFoundation
{
    public class SMSMessagePic
    {
        public string PicID = "";

        public string PicPath = "";

        public string PicPathOnPC = "";

        public ImageVideo Class;

        public string Type = "";

        public string PartID = "";

        /// <summary>
        /// Stays null until an image is assigned.
        /// </summary>
        public Image Picture = null;
    }

    /// <summary>
    /// Counters for an SMS summary, each defaulting to zero; nothing shown here computes them.
    /// </summary>
    public class SMSOverView
    {
        public int AllCount;

        public int UnreadCount;

        public int DraftCount;

        public int ErrorCount;

        public int GroupCount;

        public int UnreadGroupCount;

        public int DraftGroupCount;

        public int FailGroupCount;
    }

    public class SMSMessageArriveEventArgs : EventArgs
    {

        public string PhoneNumber;

        public string Address;

        public string Content;

        public DateTime Time;

        /// <summary>
        /// A long here, while SMSGroup.GroupID is a string, so matching an arrival to a group needs
        /// a conversion.
        /// </summary>
        public long GroupID;
    }

    public class SMSMessageSendResultArgs : EventArgs
    {
        public long ID;
        public long GroupID;
        public bool Result;
    }

    /// <summary>
    /// Carries only the long GroupID, with no message details.
    /// </summary>
    public class SMSMessageChangeArgs : EventArgs
    {
        public long GroupID;
    }
}
