/*
 * Shared enums, interfaces and one struct for the CoreFoundation namespace, with no method bodies,
 * so behaviour lives in the code that reads these values or implements these contracts. The enums
 * fix numeric codes for connection states, install and download progress, capacities, function
 * keys, contact labels and media tags. Several set explicit numbers with gaps or leave zero
 * undefined, so any cast to or from int, and any stored number, depends on the exact values
 * written here. FrameFlags and ID3v2HeaderFlags are [Flags] bit sets, while AdReturnType and
 * FileSharingType use single-bit values without that attribute.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation
{
    #region ActionDataType
    /// <summary>
    /// Values start at 1, so default(ActionDataType), and any field left unset, holds 0, which
    /// matches no member; Enum.IsDefined(typeof(ActionDataType), 0) is false.
    /// </summary>
    public enum ActionDataType
    {
        /// <summary>
        /// 关注应用在界面中的曝光（即显示）总次数，主要衡量广告的显示频率。
        /// </summary>
        View = 1,

        ///<summary>
        ///点击率＝点击㿿÷展示量
        /// </summary>
        Click = 2,

        ///<summary>
        ///点击转化率＝下载÷点击（点击转化率越高，说明广告的效果越好，用户的欢迎度越强）
        /// </summary>
        Download = 3,

        ///<summary>
        ///搜索
        /// </summary>
        Search = 4,

        ///<summary>
        ///安装
        /// </summary>
        Install = 5
    }

    /// <summary>
    /// Each member is a distinct bit (1, 2, 4, 8, 16), so values can be combined with | and tested
    /// with &amp;, e.g. Mac | IDFA = 0x9. Without [Flags], ToString on such a combination prints
    /// "9" instead of member names.
    /// </summary>
    public enum AdReturnType
    {
        Mac = 0x1,
        OpenUdid = 0x2,
        IDFV = 0x4,
        IDFA = 0x8,
        YueYuQudao = 0x10
    }

    /// <summary>
    /// Members take implicit values 0 to 3 in declaration order, so the default value is
    /// MessageCenter, not None; reordering the members changes their numbers.
    /// </summary>
    public enum AirFileTransferStartForm
    {
        /// <summary>
        /// "消息中心"，传输助手中的文件传输
        /// </summary>
        MessageCenter,
        /// <summary>
        /// "通过悬浮窗打开文件传输"指的的悬浮窗的第二个标签页，文件传输
        /// </summary>
        Floating,
        /// <summary>
        /// 苹果wifi传输数据解决方案Tab Index: 3 (以前是最后一栏，多任务第一栏)
        /// </summary>
        Feedback,
        /// <summary>
        /// 文件传输功能
        /// </summary>
        None
    }

    /// <summary>
    /// The values run 0 to 3 and are not bits: User | Internal is 1 | 2 = 3, which reads back as
    /// Any.
    /// </summary>
    public enum ApplicationType
    {
        System = 0,
        User = 1,
        Internal = 2,
        Any = 3
    }

    public enum CardTypes
    {
        Normal,
        BankCard,
        VisaCard,
    }

    /// <summary>
    /// None is 4, not 0, so a default or uninitialized ChangeType is Add; code that means no change
    /// has to set None explicitly.
    /// </summary>
    public enum ChangeType
    {
        Add = 0,
        Mod = 1,
        Del = 2,
        Backup = 3,
        None = 4,
    }

    public enum CheckFamilySharingStatus
    {
        /// <summary>
        /// 开始验证
        /// </summary>
        CheckStart = 0,
        /// <summary>
        /// 验证结束
        /// </summary>
        CheckEnd = 1,
        /// <summary>
        /// 验证不通过
        /// </summary>
        UnPass = 2
    }

    /// <summary>
    /// Implicit values, Sina 0 through Twitter 3.
    /// </summary>
    public enum ClientType
    {
        Sina,
        Tecent,
        Facebook,
        Twitter,
    }

    /// <summary>
    /// Represents all possible frame headers and defines a lookup system for known frame type.
    /// </summary>
    public enum CollectionIndex
    {
        /// <summary>
        /// 文本信息
        /// </summary>
        Text = 1,

        /// <summary>
        /// 用户定义文本信息
        /// </summary>
        UserText,

        /// <summary>
        /// 私人数据
        /// </summary>
        Private,

        /// <summary>
        /// 多种语言文字语系信息
        /// </summary>
        TextWithLanguage,

        /// <summary>
        /// 同步歌词
        /// </summary>
        SynchronisedText,

        /// <summary>
        /// 专辑图片
        /// </summary>
        AttachedPicture,

        /// <summary>
        /// 封装对象
        /// </summary>
        EncapsulatedObject,

        /// <summary>
        /// 评级
        /// </summary>
        Popularimeter,

        /// <summary>
        /// 音频加密
        /// </summary>
        AudioEncryption,

        /// <summary>
        /// 链接信息 (URL)
        /// </summary>
        Link,

        /// <summary>
        /// 歌曲版权与使用规定
        /// </summary>
        TermOfUse,

        /// <summary>
        /// 带符号的数据信息
        /// </summary>
        DataWithSymbol,

        /// <summary>
        /// 未知标签
        /// </summary>
        Unknown
    }

    /// <summary>
    /// Zero and the positive values name connection modes or steps, while the values from -1 down
    /// to -10 name problem states such as a missing driver, an untrusted device or a disabled
    /// device, so the two groups can be told apart by sign.
    /// </summary>
    public enum ConnectMode
    {
        UNKNOWN = 0, USB = 1, //USB连接
        WIFI = 2, //WIFI无线连接
        USB_Install_Driver = 3, //弹出驱动安装窗口
        Connected_iOS_Driver = 4,
        /// <summary>
        /// These negative values do not match the same-named members of ConnectionType:
        /// NotDaemonOfAndroid is -9 here but 12 there, so the two enums cannot be converted by
        /// casting through int.
        /// </summary>
        USB_None_Debug = -1, //没打开设备的USB调试
        USB_None_Driver = -2, //没有安装驱动
        None_Open_Power = -3, //没打开设备电源
        DisconnectedDevice = -4,
        DisabledDevice = -5,
        NotTrustediOSDevice = -6,
        RepeatConnectedDevice = -7,
        USBConnectedADBDisconnected = -8,
        NotDaemonOfAndroid = -9, //Andidroid进程未启动
        NotUnauthorizedOfAndroid = -10,
    }

    /// <summary>
    /// Only Unknown and Connected have explicit numbers; the rest count up from 2 in declaration
    /// order, ending with NotUnauthorizedOfAndroid at 13, so inserting a member shifts every later
    /// value.
    /// </summary>
    public enum ConnectionType
    {
        Unknown = 0,

        Connected = 1,

        Disconnected,

        USBConnected,

        USBDisconnected,

        ADBConnected,

        ADBDisconnected,

        USBDebugConnected,

        /// <summary>
        /// 添加未信任设备的设备类型
        /// </summary>
        NotTrustediOSDevice,

        /// <summary>
        /// 只连接了 Android支持同时两台设备
        /// </summary>
        OnlyConnetedAndroid,

        /// <summary>
        /// 只连接了iOS设备
        /// </summary>
        OnlyConnetediOS,

        /// <summary>
        /// USB连接ADB断开,只添加了 Android
        /// </summary>
        USBConnectingADBDisconnect,

        /// <summary>
        /// 某个android手机刷机后，第一次连接需要打开“开发者选项”才有效
        /// </summary>
        NotDaemonOfAndroid,

        /// <summary>
        /// 连接安卓手机提示未授权处理中……
        /// </summary>
        NotUnauthorizedOfAndroid,
    }

    /// <summary>
    /// Implicit values 0 to 6 in declaration order, with ApplicationSmil as the default value.
    /// </summary>
    public enum ContentType
    {
        ApplicationSmil,

        AudioAmr,

        ImageJpeg,

        ImagePng,

        TextPlain,

        TextHtml,

        Video3gpp,
    }

    public enum ConvertMediaType
    {
        Video,
        Ringtone,
        Wave
    }

    /// <summary>
    /// Unknow is -1 and the rest start at 1, so 0 matches no member; a default CrakedInfo is
    /// neither Unknow nor any other named state.
    /// </summary>
    public enum CrakedInfo
    {
        Unknow = -1,

        Craked = 1,

        /// <summary>
        /// Implicitly 2, following Craked = 1; UnCrakedWelmero is 3 and Enterprise 4.
        /// </summary>
        UnCraked,

        /// <summary>
        /// 未越狱，但可以使用同步
        /// </summary>
        UnCrakedWelmero,

        /// <summary>
        /// 企业证书
        /// </summary>
        Enterprise,
    }
    #endregion

    #region DBInfoKey
    /// <summary>
    /// Keys are numbered explicitly 0 to 6, so their place in the list can change without changing
    /// any value.
    /// </summary>
    public enum DBInfoKey
    {
        key_Version = 0,
        key_isShowGuidForm = 1,
        key_WeatherCityName = 2,
        key_iTunesDllOffset = 3,
        key_iTunesGuidOffset = 4,
        key_iTunesOffset = 5,
        key_iTunesOffset_64 = 6,
    }
    #endregion

    #region DateTimeFormat
    /// <summary>
    /// Implicit values 0 to 6: the date formats run from Year (0) to YearMonthDayHourMinuteSecond
    /// (4), then the time-only formats HourMinute (5) and HourMinuteSecond (6).
    /// </summary>
    public enum DateTimeFormat
    {
        Year,
        YearMonth,
        YearMonthDay,
        YearMonthDayHourMinute,
        YearMonthDayHourMinuteSecond,
        HourMinute,
        HourMinuteSecond,
    }
    #endregion

    #region
    /// <summary>
    /// Only 4 and 5 are defined, so default(DeleteDirectoryOption), 0, is neither option; the
    /// members are listed out of numeric order, but the explicit values fix their numbers.
    /// </summary>
    public enum DeleteDirectoryOption
    {
        DeleteAllContents = 5,
        ThrowIfDirectoryNonEmpty = 4
    }
    #endregion

    #region DeviceCapacityType
    /// <summary>
    /// No member has an explicit value, so they count from CameraCapacity = 0 to Unknown = 24;
    /// adding or removing a member changes the number of every member after it, including Unknown.
    /// </summary>
    public enum DeviceCapacityType : int
    {
        CameraCapacity,
        AudioCapacity,
        VideoCapacity,
        EBookCapacity,
        RingtoneCapacity,
        VoiceMemoCapacity,

        /// <summary>
        /// Value 6, because the six media capacities above take 0 to 5.
        /// </summary>
        TotalDataAvailable,
        TotalDataCapacity,
        TotalDiskCapacity,
        TotalSystemAvailable,
        TotalSystemCapacity,
        AmountDataReserved,
        AmountDataAvailable,
        MobileApplicationUsage,
        OtherCapacity,

        Contact,
        UserDataCapacity,
        PhotoCapacity,
        AudiobookCapacity,
        MusicVideoCapacity,
        TVEpisodeCapacity,
        PodcastCapacity,
        VideoPodcastCapacity,

        iTunesUVideoCapacity,

        Unknown
    }
    #endregion

    #region DeviceStatus
    /// <summary>
    /// Unknown is 0, so an unset DeviceStatus reads as Unknown rather than Disabled or Enabled.
    /// </summary>
    public enum DeviceStatus
    {
        Unknown = 0,

        Disabled = 1,

        Enabled = 2,

    }
    #endregion

    #region DeviceType
    /// <summary>
    /// As with DeviceStatus, 0 is Unknown, so a DeviceType field that was never assigned reads as
    /// Unknown.
    /// </summary>
    public enum DeviceType
    {
        Unknown = 0,

        /// <summary>
        /// iPhone/iPad/iPod
        /// </summary>
        iOS = 1,

        /// <summary>
        /// Android
        /// </summary>
        Android = 2,

    }
    #endregion

    #region
    public enum DisplayType
    {
        Default,
        Mobile,
        Popup,
        Wap12,
        Wap20,
        JS,
        ApponWeibo,
    }
    #endregion

    #region DownState
    /// <summary>
    /// None is 0 and the rest follow implicitly: Waiting 1, Downloading 2, Failed 3.
    /// </summary>
    public enum DownState
    {
        None = 0,
        Waiting,
        Downloading,
        Failed
    }
    #endregion

    #region Download115Type
    public enum Download115Type
    {
        Telecom,
        Unicom,
        Backup,
        CNC,
        UDown,
        Homekong,
        Others
    }
    #endregion

    #region
    /// <summary>
    /// Values 1 to 3 with no zero, so an unset DownloadAction is none of Continue, ReDownload or
    /// Cancel.
    /// </summary>
    public enum DownloadAction
    {
        Continue = 1,
        ReDownload = 2,
        Cancel = 3
    }
    #endregion

    #region
    /// <summary>
    /// None is 0, so a default DownloadError means no error; FileNoExist is 1 and ServerForbidden
    /// 2.
    /// </summary>
    public enum DownloadError
    {
        None = 0,
        FileNoExist,
        ServerForbidden,
    }

    /// <summary>
    /// Explicit values 0 to 9 with Unknown as 0, so a default ErrorType is Unknown.
    /// </summary>
    public enum ErrorType
    {
        Unknown = 0,
        DiskIsFull = 1,
        PermissionDeny = 2,
        RemotePermissionDeny = 3,
        NetworkDisconnected = 4,
        OpenFileFail = 5,
        eLongPath = 6,
        eWritedFailture = 7,
        eReadedFailture = 8,
        eOverrunBuffer = 9,
    }
    #endregion

    #region ExceptionLevels
    /// <summary>
    /// Numeric order is Warning 0 &lt; Repaired 1 &lt; Error 2, so a comparison such as level &gt;=
    /// Repaired selects Repaired and Error.
    /// </summary>
    public enum ExceptionLevels
    {
        Warning = 0,
        Repaired = 1,
        Error = 2,
    }
    #endregion

    #region FileSharingType
    /// <summary>
    /// Each value is one bit, from 1 to 512, so types can be combined, e.g. MyPDF | MyTXT = 6; with
    /// no [Flags] attribute, ToString on that value prints "6", and 0 matches no member.
    /// </summary>
    public enum FileSharingType
    {
        MyWord = 1,
        MyPDF = 2,
        MyTXT = 4,
        MyPPT = 8,
        MyExcel = 16,
        MyVideo = 32,
        MyCartoonBook = 64,
        tbTui = 128,
        UserVideo = 256,
        EBook = 512
    }
    #endregion

    #region FileState
    /// <summary>
    /// Miss is 0 and so the default; All is 2 and not a bit combination, since Miss | Exist gives
    /// 1, which is Exist.
    /// </summary>
    public enum FileState
    {
        Miss = 0,

        Exist = 1,

        All = 2
    }
    #endregion

    #region FilterTypes
    public enum FilterTypes
    {
        NoFilter = 0,
        LoadFiltersOnly = 1,
        NotLoadFilters = 2,
    }
    #endregion

    #region
    /// <summary>
    /// Specifies frame flags.
    /// </summary>
    [FlagsAttribute]
    public enum FrameFlags
    {
        /// <summary>
        /// Tag Alter Preservation
        /// </summary>
        TagAlterPreservation = 32768,

        /// <summary>
        /// (byte)16384
        /// </summary>
        FileAlterPreservation = 16384,

        /// <summary>
        /// (byte)8192
        /// </summary>
        ReadOnly = 8192,

        /// <summary>
        /// (byte)128
        /// </summary>
        Compression = 128,

        /// <summary>
        /// (byte)64
        /// </summary>
        Encryption = 64,

        /// <summary>
        /// (byte)32
        /// </summary>
        GroupingIdentity = 32,

    }
    #endregion

    #region FunctionKeys
    /// <summary>
    /// Apart from None (-1), keys fall into three explicitly numbered blocks: 60001 to 60045 at the
    /// start, Android-prefixed keys from 70001, and 10001 to 10007 at the end. A default
    /// FunctionKey is 0, which is not None.
    /// </summary>
    public enum FunctionKey : int
    {
        None = -1,
        Welcome = 60001,
        App = 60002,
        Music = 60003,
        Video = 60004,
        Photo = 60005,
        Book = 60006,
        Document = 60007,

        /// <summary>
        /// 本机应用分类
        /// </summary>
        More = 60008,
        TVShows = 60009,
        Podcasts = 60010,
        iTunesU = 60011,
        Tones = 60012,
        MusicVideo = 60013,

        Contact = 60014,
        Note = 60015,
        SMS = 60016,
        CallHistory = 60017,

        /// <summary>
        /// 文件系统
        /// </summary>
        FileSystem = 60018,

        UDisk = 60019,

        /// <summary>
        /// 桌面图标
        /// </summary>
        IconManager = 60020,

        Backup = 60021,
        Restore = 60022,
        ClearRubbish = 60023,
        SystemRepair = 60024,

        /// <summary>
        /// 文件共享
        /// </summary>
        FileSharing = 60025,

        /// <summary>
        /// 本机应用
        /// </summary>
        LocalApp = 60026,

        /// <summary>
        /// 应用备份
        /// </summary>
        LocalUpdate = 60027,

        /// <summary>
        /// 本机应用收藏
        /// </summary>
        LocalAppFavourite = 60028,

        /// <summary>
        /// 设备应用
        /// </summary>
        DeviceApp = 60029,

        /// <summary>
        /// 设备应用备份
        /// </summary>
        DeviceUpdate = 60030,

        Download = 60031,

        /// <summary>
        /// 以前的本机应用分类
        /// </summary>
        LocalOldApp = 60032,

        /// <summary>
        /// 60033 is skipped, so Weixin is 60034; because every value is explicit, the gap does not
        /// shift later keys.
        /// </summary>
        Weixin = 60034,
        Site = 60035,
        AudioBook = 60036,
        VoiceMemo = 60037,
        VideoConvert = 60038,
        RingtoneMaker = 60039,
        Authorize = 60040,
        MotifyCarrier = 60041,

        /// <summary>
        /// 60042 is likewise unused between MotifyCarrier (60041) and ClearErrorIcon (60043).
        /// </summary>
        ClearErrorIcon = 60043,

        SystemLog = 60044,
        CrashReport = 60045,

        /// <summary>
        /// 本机应用
        /// </summary>
        AndroidLocalApp = 70001,

        /// <summary>
        /// 本机应用 应用备份
        /// </summary>
        AndroidLocalUpdate = 70002,

        /// <summary>
        /// 本机应用 应用收藏
        /// </summary>
        AndroidLocalAppFavourite = 70003,

        /// <summary>
        /// 应用管理
        /// </summary>
        AndroidDeviceApp = 70004,

        /// <summary>
        /// 应用管理 系统应用
        /// </summary>
        AndroidDeviceAppSys = 70005,

        /// <summary>
        /// 应用管理 应用备份
        /// </summary>
        AndroidDeviceUpdate = 70006,

        /// <summary>
        /// Android keys are not the matching key plus 10000: Welcome (60001) + 10000 = 70001, which
        /// is AndroidLocalApp, and Music (60003) + 10000 = 70003, AndroidLocalAppFavourite, while
        /// AndroidWelcome is 70007 and AndroidMusic 70008. Map between the two sets by name, not by
        /// arithmetic.
        /// </summary>
        AndroidWelcome = 70007,
        AndroidMusic = 70008,
        AndroidVideo = 70009,
        AndroidPhoto = 70010,
        AndroidBook = 700011,
        AndroidDocument = 70012,
        AndroidTones = 70013,
        AndroidContact = 70014,
        AndroidNote = 70015,
        AndroidSMS = 70016,
        AndroidCallHistory = 70017,

        /// <summary>
        /// 文件系统 Android
        /// </summary>
        AndroidFileSystem = 70018,

        AndroidUDisk = 70019,

        AndroidIconManager = 70020,

        AndroidBackup = 70021,
        AndroidRestore = 70022,
        AndroidClearRubbish = 70023,

        /// <summary>
        /// 存储空间管理 Android
        /// </summary>
        AndroidSDCard = 70024,

        /// <summary>
        /// 7.3以前的本机应用分类
        /// </summary>
        AndroidLocalOldApp = 70025,

        /// <summary>
        /// This block is declared last but numbered 10001 to 10007, below both other blocks.
        /// </summary>
        TONGBUZHUANGJIBIBEI = 10001,

        TONGBUREMENRUANJIAN = 10002,

        TONGBUREMENYOUXI = 10003,

        tbAnZhuang = 10004,

        tbZhuCe = 10005,

        tbLianYun = 10006,

        tbAnzhuoJihuo = 10007,
    }
    #endregion

    #region
    /// <summary>
    /// Implicit values: None 0, which is also the default, Succeed 1 and Failure 2.
    /// </summary>
    public enum FunctionSucceed
    {
        None,

        Succeed,

        Failure
    }
    #endregion


    #region GenreType
    /// <summary>
    /// Members are declared out of numeric order, and Enum.GetValues returns them sorted by value,
    /// so a list built from it begins All (10), Unknow (20), Business (6000), Weather (6001) rather
    /// than with Books.
    /// </summary>
    public enum GenreType
    {
        All = 10,
        Unknow = 20,

        Books = 6018,
        Business = 6000,
        Education = 6017,
        Entertainment = 6016,
        Finance = 6015,
        Games = 6014,
        HealthFitness = 6013,
        Lifestyle = 6012,
        /// <summary>
        /// 6020 is the highest value and 6019 is not defined, so the numbers from 6000 to 6020
        /// leave one gap.
        /// </summary>
        Medical = 6020,
        Music = 6011,
        Navigation = 6010,
        News = 6009,
        Photography = 6008,
        Productivity = 6007,
        Reference = 6006,
        SocialNetworking = 6005,
        Sports = 6004,
        Travel = 6003,
        Utilities = 6002,
        Weather = 6001,
    }
    #endregion

    #region ID3Versions
    public enum ID3Versions
    {
        ID3v1,
        ID3v2
    }
    #endregion

    #region ID3v2HeaderFlags
    /// <summary>
    /// Each member is one bit of a byte (128, 64, 32), so a header flags byte can be cast directly
    /// and tested with &amp; or HasFlag; for example 0xA0 is Unsynchronisation | Experimental.
    /// </summary>
    [FlagsAttribute]
    public enum ID3v2HeaderFlags
    {
        /// <summary>
        /// Indicates whether or not unsynchronization is applied on all frames. E.g it prevents windows programs in hearing all of the MPEG stream as if it was sync. reset stream.
        /// </summary>
        Unsynchronisation = 128,


        /// <summary>
        /// Indicates whether or not the header is followed by an extended header.
        /// </summary>
        ExtendedHeader = 64,

        /// <summary>
        /// Indicates a tag in an experimental stage if set.
        /// </summary>
        Experimental = 32,
    }
    #endregion

    #region
    /// <summary>
    /// Implementers also supply IUSB's DeviceID, DeviceName and DeviceType. The isRefresh default
    /// of false comes from the declaration a caller compiles against, so calls made through IDevice
    /// use it even if an implementing class declares a different default.
    /// </summary>
    public interface IDevice : IUSB
    {
        /// <summary>
        /// 判断是否已连接
        /// </summary>
        bool IsConnected { get; }

        RunType CurrentRunType { get; }

        /// <summary>
        /// 获取当前设备的应用
        /// </summary>
        /// <param name="appType"></param>
        /// <param name="isRefresh"></param>
        /// <returns></returns>
        Dictionary<String, FileSharingPackageInfo> InstalledApplications(ApplicationType appType, bool isRefresh = false);
    }
    #endregion

    #region IDeviceContact
    /// <summary>
    /// Contacts, groups and labels are exposed as settable collections, so callers can replace them
    /// whole; Load and all nine Changes overloads report their outcome as a bool.
    /// </summary>
    public interface IDeviceContact
    {
        /// <summary>
        /// 自定议Label
        /// </summary>
        List<String> CustomLabels { get; set; }

        /// <summary>
        /// 群组
        /// </summary>
        List<ContactGroup> Groups { get; set; }

        List<Contact> Contacts { get; set; }

        Dictionary<LabelType, String> SystemLabels { get; set; }

        SortMode SortMode { get; set; } // 返回顺序   

        Contact GetContact(String identifier);

        ContactGroup GetGroup(String key);

        ContactGroup GetGroupByName(String name);

        bool Load();

        bool Changes(List<Contact> listContact, List<ContactGroup> listGroup, SyncConflictEventHandler exitCallBack);

        /// <summary>
        /// With four single-argument overloads taking reference types, Changes(null) does not
        /// compile because the call is ambiguous; cast the null, e.g. Changes((Contact)null).
        /// </summary>
        bool Changes(Contact contact);

        bool Changes(ContactGroup group);

        bool Changes(List<Contact> listContact);

        bool Changes(List<ContactGroup> listGroup);

        bool Changes(Contact contact, ContactGroup group);

        bool Changes(Contact contact, List<ContactGroup> listGroup);

        bool Changes(List<Contact> listContact, ContactGroup group);

        bool Changes(List<Contact> listContact, List<ContactGroup> listGroup);
    }
    #endregion

    #region
    public interface IInstallHelper
    {
        IDevice CurrentDevice { get; }

        event InstallEventHandlerEventHandler InstallEventHandler;

        bool IsInstalled(String strFilePath);

        bool IsInstalling(String strFilePath);

        bool IsInstallFailed(String strFilePath);

        int GetTaskCount();

        /// <summary>
        /// isInstallForced defaults to false for calls made through this interface, whatever
        /// default an implementing class gives its own parameter.
        /// </summary>
        void InstallApplication(PackageInfo info, bool isInstallForced = false);
    }
    #endregion

    #region IJsonBoolean
    /// <summary>
    /// Equality is declared both against another IJsonBoolean and against a plain bool, so
    /// implementers provide two Equals methods.
    /// </summary>
    public interface IJsonBoolean :
        IJsonType,
        IEquatable<IJsonBoolean>,
        IEquatable<bool>
    {
        bool Value { get; }
    }
    #endregion

    #region IJsonNumber
    /// <summary>
    /// Beyond comparing with another IJsonNumber or a double, IFormattable requires ToString(string
    /// format, IFormatProvider provider), so implementers decide how Value is printed for a given
    /// format and culture.
    /// </summary>
    public interface IJsonNumber :
        IJsonType,
        IComparable<IJsonNumber>, IEquatable<IJsonNumber>,
        IComparable<double>, IEquatable<double>,
        IFormattable
    {
        double Value { get; }
    }
    #endregion

    #region IJsonString
    public interface IJsonString :
        IJsonType,
        IEquatable<IJsonString>, IEquatable<string>,
        IComparable<IJsonString>, IComparable<string>
    {
        string Value { get; }
    }
    #endregion

    #region IJsonType
    /// <summary>
    /// JsonTypeCode tells which of its six kinds a value is, and Write sends the value to an
    /// IJsonWriter; the boolean, number and string interfaces above all extend this one.
    /// </summary>
    public interface IJsonType
    {
        void Write(IJsonWriter writer);

        JsonTypeCode JsonTypeCode { get; }
    }
    #endregion

    #region ILengthable
    public interface ILengthable
    {
        int Length { get; }
    }
    #endregion

    #region IMType
    /// <summary>
    /// AIM is 0 and the rest count up implicitly, so Custom is 11; inserting a member before Custom
    /// moves its number.
    /// </summary>
    public enum IMType
    {
        AIM = 0,
        GoogleTalk,
        Yahoo,
        MSN,
        ICQ,
        Jabber,
        Skype,
        QQ,
        Facebook,
        GaduGadu,
        NetMeeting,
        Custom,
    }
    #endregion

    #region IMultiThreadDownload
    /// <summary>
    /// The queues are exposed only as ReadOnlyCollection, so tasks are added, started, stopped and
    /// removed through NewTask, Start, Stop and Delete rather than by editing the lists.
    /// </summary>
    public interface IMultiThreadDownload
    {
        int MaxDownloadCount { get; set; }

        ReadOnlyCollection<MultiThreadDownloadItem> WaitingList { get; }

        ReadOnlyCollection<MultiThreadDownloadItem> DownloadingList { get; }

        MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo info);

        List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state);

        List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state, String category);

        List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, List<TaskState> ListState, String category);

        List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state, TaskSource source);

        List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, List<TaskState> ListState, String category, TaskSource source);

        int GetCount();

        int GetDownloadingCount();

        void Start(MultiThreadDownloadItem item);

        void Stop(MultiThreadDownloadItem item);

        void Delete(MultiThreadDownloadItem item);

        void SaveSort(List<MultiThreadDownloadItemInfo> listInfos);

        /// <summary>
        /// Returns one bool and reports another through the ref parameter; because it is ref and
        /// not out, the caller must assign isWaiting before the call, and an implementation may
        /// leave it unchanged.
        /// </summary>
        bool IsWaitingOrDownloading(MultiThreadDownloadItem item, ref bool isWaiting);

        bool IsWaiting(String url);

        void AppExit();

        /// <summary>
        /// Eight events are declared; TaskStart, TaskAdd, TaskUpdate, TaskDelete and
        /// TaskHasDownloadSucceed share the TaskChangedHandler delegate, so one handler method can
        /// be attached to several of them.
        /// </summary>
        event MultiThreadDownloadHandler DownloadItemCallBack;

        event MultiThreadDownloadCompletedHandler DownloadItemCompleted;

        event TaskChangedHandler TaskStart;

        event TaskChangedHandler TaskAdd;

        event TaskChangedHandler TaskUpdate;

        event TaskChangedHandler TaskDelete;

        event TaskExistHandler TaskExist;

        event TaskChangedHandler TaskHasDownloadSucceed;
    }
    #endregion

    #region IMusicManager
    /// <summary>
    /// Waves and ring tones can be added one path at a time or as a list, and UploadWave uses the
    /// standard EventHandler&lt;UploadWaveArgs&gt; pattern.
    /// </summary>
    public interface IMusicManager
    {
        event EventHandler<UploadWaveArgs> UploadWave;

        void RestartSearch();

        void AddWaves(String file);

        void AddWaves(List<String> listFiles);

        void UpdateMusicDownloadFolder(String folder);

        List<FolderInfo> GetDBMusicFolderInfoList();

        void AddRingTones(String fileName);

        void AddRingTones(List<String> listFiles);

    }
    #endregion

    #region MyRegion
    /// <summary>
    /// For COM interop, the declaration order of the four methods sets their vtable slots, so
    /// reordering them or inserting a member changes which method a native caller reaches.
    /// </summary>
    [Guid("00000122-0000-0000-C000-000000000046")]
    public interface IOleDropTarget
    {
        /// <summary>
        /// Like the other three methods, this one has PreserveSig, so the declared int return is
        /// the HRESULT passed back to the native caller.
        /// </summary>
        [PreserveSig]
        int OleDragEnter(
                [MarshalAs(UnmanagedType.Interface)] object pDataObj,
                [MarshalAs(UnmanagedType.U4)] int grfKeyState,
                [MarshalAs(UnmanagedType.U8)] long pt,
                ref int pdwEffect);

        /// <summary>
        /// Unlike OleDragEnter and OleDrop, this method receives no data object, so an
        /// implementation that needs the dragged data while the drag moves has to keep it from
        /// OleDragEnter.
        /// </summary>
        [PreserveSig]
        int OleDragOver(
                [MarshalAs(UnmanagedType.U4)] int grfKeyState,
                [MarshalAs(UnmanagedType.U8)] long pt,
                ref int pdwEffect);

        [PreserveSig]
        int OleDragLeave();

        /// <summary>
        /// pdwEffect is ref, so the value the implementation writes to it is what the native caller
        /// reads back after the call returns.
        /// </summary>
        [PreserveSig]
        int OleDrop(
                [MarshalAs(UnmanagedType.Interface)] object pDataObj,
                [MarshalAs(UnmanagedType.U4)] int grfKeyState,
                [MarshalAs(UnmanagedType.U8)] long pt,
                ref int pdwEffect);
    }
    #endregion

    #region IUSB
    /// <summary>
    /// DeviceID and DeviceType are read-only through this interface while DeviceName has a setter,
    /// so callers can rename a device but not change its id or type.
    /// </summary>
    public interface IUSB
    {
        /// <summary>
        /// 序列号
        /// </summary>
        string DeviceID { get; }

        /// <summary>
        /// 设备名称
        /// </summary>
        string DeviceName { get; set; }

        /// <summary>
        /// 设备类型
        /// </summary>
        DeviceType DeviceType { get; }
    }
    #endregion

    #region
    /// <summary>
    /// Explicit values: none is 0 and the default, then bmp 1, jpeg 2, gif 3.
    /// </summary>
    public enum ImageTypes
    {
        none = 0,
        bmp = 1,
        jpeg = 2,
        gif = 3
    }

    public enum ImageVideo
    {
        Image = 0,
        Video = 1,
    }
    #endregion

    #region
    /// <summary>
    /// Dcrement is 0 and therefore the default; Increment is 1.
    /// </summary>
    public enum IncrementDecrement
    {
        Dcrement = 0,

        Increment = 1,
    }
    #endregion

    #region InstallState
    /// <summary>
    /// Nomal is -1 and Waiting 0, so a default InstallState reads as Waiting; no member has the
    /// value 8, so stepping through states with +1 meets an undefined value between
    /// RestoreContainer (7) and Ready2Install (9).
    /// </summary>
    public enum InstallState
    {
        Nomal = -1,
        Waiting = 0,
        HaveNotInstall = 1,
        UnZipping = 2,
        Transfering = 3,
        Installing = 4,
        Succeed = 5,
        UnSucceed = 6,
        RestoreContainer = 7,
        Ready2Install = 9,
        Add2DataGridView = 10,
        CheckFamilySharingStatus = 11,
        CancelInstall = 12,
        AlreadyInstall = 13,
        AllInstallCompleted = 14,
        AuthBegin = 15,
        BackupRecord = 16,
        MarketInstallingSuccess = 17,
        MarketInstallingFailture = 18,
        MarketActivitySuccess = 19,
        MarketActivityFailture = 20,
    }
    #endregion

    #region
    /// <summary>
    /// Values 0 to 6 with NotStart as the default.
    /// </summary>
    public enum InstallapplicationProgress
    {
        NotStart = 0,

        OnUnzip = 1,

        OnTransfer = 2,

        OnInstall = 3,

        Completed = 4,

        InstallFailed = 5,

        /// <summary>
        /// Numbered after Completed (4) and InstallFailed (5), so a test such as progress &gt;=
        /// Completed also matches OnRestoreContainer.
        /// </summary>
        OnRestoreContainer = 6,
    }
    #endregion

    #region ItemType
    /// <summary>
    /// Implicit numbering makes Main 0 and None 10, so a default ItemType is Main, not None.
    /// </summary>
    public enum ItemType
    {
        /// <summary>
        /// Main = WORK + PAGER
        /// 主要信息 LabelType
        /// </summary>
        Main,

        Address,

        IM,

        Email,

        PhoneNumber,

        URL,

        Birthday,

        Date,

        Note,

        Related,

        None
    }
    #endregion

    #region
    /// <summary>
    /// Holds 32 public metadata fields. As a struct it is copied whole on assignment or when passed
    /// by value, so changing a copy leaves the original unchanged; in default(JPEGInfo) every
    /// string is null and every number zero.
    /// </summary>
    public struct JPEGInfo
    {
        public String description;
        public String maker;
        public String model;
        /// <summary>
        /// Resolutions, times, exposure and aperture values are kept as strings, while
        /// resolutionUnit and the mode fields are ints, so arithmetic on the string fields needs
        /// parsing first.
        /// </summary>
        public String xResolution;
        public String yResolution;
        public int resolutionUnit;
        public String software;
        public String createTime;
        public int YCbCrPosition;
        public String copyright;
        public int compression;
        public String exposureTime;
        public String fNumber;
        public int exposureProgram;
        public int ISOSpeedRatings;
        public String orgTime;
        public String digTime;
        public String compressBit;
        public String shutterSpeed;
        public String aperture;
        public String exposureBias;
        public String maxAperture;
        public int meteringMode;
        public int lightSource;
        public int flash;
        public String focalLength;
        public int colorSpace;
        public long width;
        public long height;
        public String exposureIndex;
        public int sensingMethod;
        public int SegmentLength;
    }
    #endregion

    #region JsonStructType
    /// <summary>
    /// None is 0 and thus the default; Array is 1 and Object 2.
    /// </summary>
    [Serializable]
    public enum JsonStructType
    {
        None,
        Array,
        Object,
    }
    #endregion

    #region JsonTypeCode
    /// <summary>
    /// Six codes with String as 0, so a default JsonTypeCode is String rather than Null (3).
    /// </summary>
    [Serializable]
    public enum JsonTypeCode
    {
        String,
        Number,
        Boolean,
        Null,
        Object,
        Array,
    }
    #endregion

    #region label type
    /// <summary>
    /// No explicit values: Anniversary is 0 and the default, None is 14, and the later groups
    /// continue the count, so a member inserted mid-list renumbers every member after it.
    /// </summary>
    public enum LabelType
    {
        Anniversary,
        Birthday,
        Mobile,
        iPhone,
        HomePage,
        Home,
        Work,
        Main,
        HomeFax,
        WorkFax,
        Pager,
        Other,
        Custom,
        Note,
        None,

        /* others*/
        Parent,
        /// <summary>
        /// Brother is 16, since the relation group starts with Parent at 15.
        /// </summary>
        Brother,
        Sister,
        Mother,
        Father,
        Child,
        Friend,
        Spouse,
        Partner,
        Assistant,    // 助理
        Manager,      // 经理
        DOMESTIC_PARTNER,
        REFERRED_BY,
        RELATIVE,

        //Android

        /// <summary>
        /// ★ COMPANY_MAIN（公司总机）  
        /// </summary>
        COMPANY_MAIN,     // 公司总机
        /// <summary>
        /// ★ CALLBACK (回拨号码)   
        /// </summary>
        CALLBACK,         //回拨号码  
        /// <summary>
        /// ★ CAR（车载电话）   
        /// </summary>
        CAR,
        /// <summary>
        /// ★ ISDN（ISDN 电话）   
        /// </summary>
        ISDN,             //ISDN ， 服务集成数字网  
        /// <summary>
        /// ★ MMS（彩信）  
        /// </summary>
        MMS,
        /// <summary>
        /// ★ OTHER_FAX（其它的传真）   
        /// </summary>
        OTHER_FAX,        //非家庭或工作场所传真  
        /// <summary>
        /// ★ RADIO（无线电）   
        /// </summary>
        RADIO,            //无线电话  
        /// <summary>
        /// ★ TELEX（国际电报交换网）   
        /// </summary>
        TELEX,            //国际电报交换网
        /// <summary>
        /// ★ TTY_TDD（聋哑人/电讯设备用电话）
        /// </summary>
        TTY_TDD,          //聋哑人/电讯设备电话
        /// <summary>
        /// ★ WORK_MOBILE（工作手机）    
        /// </summary>
        WORK_MOBILE,      //工作手机
        /// <summary>
        /// ★ WORK_PAGER（工作寻呼机）    
        /// </summary>
        WORK_PAGER,       //工作寻呼机
        /// <summary>
        /// ★ BLOG（个人博客）  
        /// </summary>
        BLOG,             //个人博客
        /// <summary>
        /// ★ FTP（FTP 传输协议） 
        /// </summary>
        FTP,              //FTP 文件传输协议  
        /// <summary>
        /// PROFILE is the last member, at 42; appending members after it keeps every existing
        /// number.
        /// </summary>
        PROFILE,          //个人简介

    }
    #endregion
}
