''' <summary>
''' Numeric codes for UI states, device connection and transfer results, toolbar and cell buttons,
''' and media and file categories. Every enum here uses the default Integer base type and gives each
''' member an explicit value, so a member's stored number never depends on its place in the list.
''' Where an enum has no member equal to 0, a new field of that type starts out holding 0, which has
''' no name. Enums whose members combine as bits are noted where they are declared; the others are
''' plain one-of choices.
''' </summary>
Public Enum ActionFuncType
    None = 0
    Site = 1
    App = 2
    Music = 3
    Ringtone = 4
    Video = 5
    Photo = 6
    EBook = 7
    Course = 8
End Enum

''' <summary>
''' The values are not in declaration order, so each number comes from its assignment, not its
''' position; [Enum].GetValues returns them sorted by value: Screenshot, Definition, Video, Rotate.
''' </summary>
Public Enum ActionMenuType
    Rotate = 3
    Definition = 1
    Video = 2
    Screenshot = 0
End Enum

Public Enum AirAddFriendType
    VariableEmail = 0
    FixedEmail = 1
    RemoveFriend = 2
    VerifyFriend = 3
    InviteFriend = 4
    ADD_FRIENDS_ACCOUNT = 5
    ADD_FRIENDS_INVITE = 6
    ADD_FRIENDS_SEARCH = 7
End Enum

Public Enum AirDataGridViewRowFocusType
    Selected = 0
    MouseHover = 1
End Enum

Public Enum AirDataGridViewRowOperation
    None = 0
    BadgeNumber = 1
    Delete = 2
    Deleteing = 3
    RightArrow = 4
    BlackList = 5
    BackListOpen = 6
    BackListClose = 7
End Enum

Public Enum AirDeviceControlState
    MyDevice = 0
    Nearyby = 1
    Friends = 2
End Enum

''' <summary>
''' Friends is 1 here but 2 in AirDeviceControlState, so converting between the two enums by number
''' picks the wrong member; map them by name.
''' </summary>
Public Enum AirDeviceListviewType
    Nearby = 0
    Friends = 1
End Enum

Public Enum AirIMETipType
    AirIME = 0
    File = 1
End Enum

Public Enum AirKnockOutType
    KNOCKOUT = 0
    CHANGE_PASSWORD = 1
    SERVER_DISCONNECTED = 2
    UNBIND_PC = 3
    JWT_TOKEN_FAILED = 4
    FORBIDDED = 5
    LoginConflict = 6
End Enum

Public Enum AirMirrorHintButtonBg
    Primary = 0
    Secondnary = 1
End Enum

Public Enum AirTabControlButtonType
    None = 0
    Dailog = 1
    AirCloud = 2
    ''' <summary>
    ''' The brackets let the reserved word Select be a member name; its value is 3.
    ''' </summary>
    [Select] = 3
    AirIME = 4
    AirMirror = 5
    FileManagment = 6
    Books = 7
    Chat = 8
    ICloud = 9
    Music = 10
    Photos = 11
    Ringtones = 12
    Videos = 13
    Videos1 = 14
End Enum

''' <summary>
''' Most members are distinct powers of two from 1 to 65536, so several styles can be held in one
''' value with Or and tested with And.
''' </summary>
Public Enum CellButtonStyle
    None = 0
    Backup = 1
    Uninstall = 2
    Cancel = 4
    Failed = 8
    OneButton = 16
    BackupFolder = 32
    Reinstall = 64
    Info = 128
    Ignore = 256
    Playing = 512
    Paused = 1024
    FileNoExist = 2048
    Edit = 4096
    Progress = 8192
    Document = 16384
    ''' <summary>
    ''' 3 has the same bits as Backup Or Uninstall (1 + 2), so a bit test for either of those also
    ''' matches this value.
    ''' </summary>
    CrakedInfo = 3
    BackupLock = 32768
    BackupUnlock = 65536
    Button = 40000
End Enum

Public Enum CloseVNCType
    None = 0
    KeepAlive = 1
    DirectClose = 2
End Enum

Public Enum CommonMsgContentType
    Accept = 0
    Reply = 1
End Enum

''' <summary>
''' The values run from 0 to 41 with no gaps, so any Integer in that range converts with CType to a
''' named member; numbers outside that range still convert without error but have no name.
''' </summary>
Public Enum ConnectVncErrorType
    None = 0
    [Return] = 1
    NoSupportDevice = 2
    AndroidMinNonsupport = 3
    AndroidMaxNonsupport = 4
    UpgradeAirDroid = 5
    ConnectFailure = 6
    ServerConnectFailure = 7
    NoSupportVnc = 8
    ConnectDisconnect = 9
    FlowBeyond = 10
    CurrentCocurrentLimit = 11
    OtherCocurrentLimit = 12
    OtherClientConnectToCurrentDevice = 13
    UpgradePlugin = 14
    NotRoot = 15
    RemotePermissionDenied = 16
    WillSupportAddon = 17
    RootDeny = 18
    RootFailure = 19
    StartAirMirrorTimeout = 20
    StartAirMirrorTimeoutToNoRoot = 21
    KillAirMirrorServiceFailure = 22
    StartAirMirrorServiceFailure = 23
    StartWebSocketAirMirrorFailed = 24
    WebsocketNotRecvImage = 25
    ScreenshotAuthFailed = 26
    ScreenshotFailure = 27
    CameraGuide = 28
    ScreenshotNotRecvImage = 29
    StartCameraFailed = 30
    CameraPermissionDenied = 31
    CameraUsedByOtherAccount = 32
    AirMirrorUsedByOtherAccount = 33
    NoCamera = 34
    CameraDisable = 35
    NeedVerifyPhone = 36
    MustVerifyPhone = 37
    ScreenshotLockScreen = 38
    UpdateShareCode = 39
    RemoteSupportDisconnect = 40
    MaximumNumberOfConnections = 41
End Enum

''' <summary>
''' Only this member is negative, so the three values are 0, 1 and -4.
''' </summary>
Public Enum ContactLoadingResult
    Success = 0
    ConnectFailed = 1
    PemissionDenied = -4
End Enum

Public Enum ContactRowType
    Device = 0
    Contact = 1
    Group = 2
    SendByEmail = 3
    NoDevice = 4
    NoFriend = 5
    HomePage = 6
    Nearby = 7
    Friends = 8
    SystemNotification = 9
    NoNearbyDevice = 10
    USB = 11
    SOS = 12
End Enum

Public Enum ContactState
    Loading = 0
    Success = 1
    Empty = 2
    Failed = 3
End Enum

''' <summary>
''' Others is 0, so a status that was never set reads as Others, not Waiting.
''' </summary>
Public Enum DownloadStatus
    Others = 0
    Waiting = 1
    Downloading = 2
    DownloadCancel = 3
    DownloadSucceed = 4
    DownloadFailed = 5
    DownloadDeleted = 6
    DownloadCombining = 7
    CheckFamilyUnPass = 8
    Installing = 9
    Transfering = 10
    InstallSucceed = 11
    InstallUnSucceed = 12
    FileNotExist = 13
    Nomal = 14
    ComputeUrl = 15
    UrlError = 16
    JudgeExistBefore = 17
    JudgeExisted = 18
    JudgeNotExist = 19
    HashError = 20
End Enum

''' <summary>
''' frmEmoji's seven category buttons use People through ObjectsSymbols (1 to 7); Food (8) is a
''' separate member from FoodAndDrink (3).
''' </summary>
Public Enum EmojiGroupType
    None = 0
    People = 1
    Nature = 2
    FoodAndDrink = 3
    Celebration = 4
    Activity = 5
    TravelAndPlaces = 6
    ObjectsSymbols = 7
    Food = 8
    Lantern = 9
    Norm = 10
    Person = 11
    Snow = 12
    Sport = 13
    Sun = 14
End Enum

Public Enum ExportType
    Txt = 0
    Excel = 1
    CSV = 2
End Enum

Public Enum FileFormType
    FileSystem = 0
    UDisk = 1
    Document = 2
    FileSharing = 3
    Video = 4
    EBook = 5
    FileSharingApp = 6
    Photo = 7
End Enum

''' <summary>
''' No member has the value 2, so CopyNew is 3.
''' </summary>
Public Enum FileOperate
    None = 0
    CopyAndReplace = 1
    CopyNew = 3
    Skip = 4
    Cancel = 5
End Enum

Public Enum FlatingButtonConcealDirection
    Left = 0
    Right = 1
End Enum

Public Enum FlatingButtonView
    Normal = 0
    NormalToConceal = 1
    Conceal = 2
    ConcealToNormal = 3
End Enum

Public Enum FloatingEmptyGuideStyle
    NoNotification = 0
    NoMyDevice = 1
    NoNearbyDevice = 2
    NoFriend = 3
End Enum

Public Enum ImeMirrorSelectType
    None = 0
    AirIME = 1
    AirMirror = 2
    Camera = 3
    Ime = 4
    ScreenShot = 5
End Enum

Public Enum ImportType
    None = 0
    Music = 1
    Ringtone = 2
    WallPaper = 3
    Alarm = 4
    Notification = 5
End Enum

Public Enum LogState
    Start = 0
    Prepare = 1
    Compression = 2
    Upload = 3
    Complete = 4
End Enum

Public Enum LoginFormState
    Login = 0
    NoBindingDevice = 1
    AddDevice = 2
    UpdateDevice = 3
End Enum

Public Enum MainButtonType
    SaveToPC = 0
    DownloadToPC = 1
    UploadToDevice = 2
    ApplyToCover = 3
    Invisible = 4
End Enum

Public Enum MediaKey
    MusicLocal = 0
    MusicDevice = 1
    Video = 2
    Podcast = 3
    Ringtone = 4
    RingtoneLocal = 5
    EBook = 6
    VoiceMemo = 7
    Temp = 8
    None = 9
End Enum

''' <summary>
''' No member is 0, so an unset field of this type matches none of the four names.
''' </summary>
Public Enum MediaUploadType
    MyMusic = 1
    MyRingtone = 2
    MyNotify = 3
    MyAlarm = 4
End Enum

Public Enum MessageStatus
    Sending = 1
    Failure = 2
    Succeed = 3
End Enum

Public Enum ModuleType
    None = 0
    File = 1
    Notify = 2
    SMS = 3
    Calllog = 4
    Contact = 5
    FileManagement = 6
    VNC = 7
    SendByEmail = 8
    VDS = 9
    Camera = 10
    Alerts = 11
    Message = 12
    Mirror = 13
    Network = 14
    Screencast = 15
    TV = 16
End Enum

Public Enum NeighborInfoType
    Searching = 0
    NoBonjour = 1
    NoFriend = 2
    FailedToStartBonjour = 3
End Enum

Public Enum OperationStatus
    None = 0
    ImportMusic = 1
    ExportMusic = 2
    EditMusic = 3
    DeleteMusic = 4
    SetRingtone = 5
End Enum

Public Enum PCFormState
    ConnectionCode = 0
    Connecting = 1
    ConnectionRefused = 2
    ConnectionFail = 3
    WaitConfirmation = 4
    Confirmation = 5
    UnknownError = 6
    MaxConcurrent = 7
    Successfu = 8
    LivingSuccess = 9
    DisconnectRemote = 10
    ConnectionCancel = 11
    NetworkError = 12
End Enum

Public Enum PackageSource
    iTunes = 1
    Others = 2
End Enum

Public Enum ProgressAction
    SyncPrepair = 0
    Prepair = 1
    CreateThumbnail = 2
    Transfer = 3
    UpdateDatabase = 4
    Completed = 5
    Delete = 6
    DownloadApp = 7
    Failure = 8
    CombineApp = 9
    Processing = 10
End Enum

Public Enum ProgressStyle
    None = 0
    Button = 1
    Progress = 2
    DownloadProgress = 3
    UnsureProgress = 4
    Failed = 5
    Text = 6
    OneButton = 7
    BackupFolder = 8
    Reinstall = 9
    FileTransfering = 10
    FileTransfered = 11
    AirDevice = 12
    TransferFailed = 13
    ConnectingDevice = 14
    Waiting = 15
End Enum

Public Enum PromptMessageState
    None = 0
    IngPrintScreen = 1
    SuccessPrintScreen = 2
    SuccessPrintScreenToClip = 3
    FailurePrintScreen = 4
    IngSwitchOtherIme = 5
    SuccessSwitchOtherIme = 6
    FailureSwitchOtherIme = 7
    IngSwitchAirIme = 8
    SuccessSwitchAirIme = 9
    FailureSwitchAirIme = 10
    StartVideo = 11
    StopVideo = 12
    SuccessVideo = 13
    FailureVideo = 14
    SwitchingCamera = 15
    FailedToFlashOn = 16
    Processing = 17
    SwitchingDefinition = 18
    OperationFailed = 19
    Update = 20
    NeedRestart = 21
    RemoteMicrophoneDenied = 22
    AudioFailed = 23
    AudioPermissionDenied = 24
End Enum

Public Enum RefreshUIType
    None = 0
    Switch = 1
    Rotate = 2
    UserTranscribe = 3
    PromptMessage = 4
End Enum

Public Enum RemoteSupportMouseType
    Forbid = 0
    Gesture = 1
    None = 2
    Rectangle = 3
    Circle = 4
    Arrow = 5
    Text = 6
    Path = 7
End Enum

Public Enum SettingType
    None = 0
    AirPlay = 1
    BlueTooth = 2
    BrushSetting = 3
End Enum

Public Enum SortType
    ASC = 0
    DESC = 1
End Enum

''' <summary>
''' The numbering starts at 1; a default 0 is neither Click nor any direction.
''' </summary>
Public Enum SwapDirection
    Click = 1
    LongClick = 2
    Left = 3
    Right = 4
    Up = 5
    Down = 6
End Enum

Public Enum ThirdPartyType
    facebook = 0
    google = 1
    twitter = 2
    WX = 3
End Enum

''' <summary>
''' From RotateRight to Screenshot, each member is its own power of two (4 up to 8192), so those
''' buttons can be joined with Or into one value.
''' </summary>
Public Enum ToolBarButtonType
    Close = 0
    Path = 1
    Size = 2
    Prev = 1
    [Next] = 2
    RotateRight = 4
    RotateLeft = 8
    Delete = 16
    SuitSize = 32
    RealSize = 64
    Edit = 128
    ZoomIn = 256
    ZoomOut = 512
    WeiBo = 1024
    Main = 2048
    WeiBo2 = 4096
    Screenshot = 8192
    Light = 16834
End Enum

Public Enum TreeNodeType
    Device = 0
    FileSearch = 1
    MyFavorite = 2
    iPod = 3
    UDisk = 4
    Ringtones = 5
    iBooks = 6
    VoiceMemo = 7
    Cydia = 8
    PxlInstall = 9
    Installous = 10
    SystemApp = 11
    UserApp = 12
    Media = 13
    Root = 14
    Other = 15
    FileSharing = 16
    Document = 17
    Video = 18
    Common = 19
    FileSystem = 20
    FileSharingApp = 21
    PhotoLibrary = 22
    LocalPhoto = 23
    TransferList = 24
End Enum

Public Enum USBConnectState
    None = 0
    WaitingForDevice = 1
    Connecting = 2
    NeedEnableUSBDebug = 3
    FileIsNotExistStatus = 4
    GainingDriverFiles = 5
    StartedStatus = 6
    Downloading = 7
    DownloadFailed = 8
    StartInstall = 9
    InstallFailed = 10
    Offline = 11
    Unauthorized = 12
    NoDevice = 13
    ConnectState = 14
    Device = 15
End Enum

''' <summary>
''' The failure states are -1 to -4 and the others are positive; no member is 0, so an unset field
''' has no named state.
''' </summary>
Public Enum USBWebState
    NoDevice = 1
    Connecting = 2
    ConnectSuccess = 3
    InstallingDriver = 4
    NoDebug = -1
    ConnectFailed = -2
    InstallDriverFailed = -3
    NoAirDroidBiz = -4
    Apk_Version_Low = 5
    Connect_No_Support = 6
    NEW_Connect_Support = 7
End Enum

Public Enum UninstallState
    Normal = 0
    Waiting = 1
    UnInstalling = 2
    UnInstallSucceed = 3
    UnInstallUnSucceed = 4
    CancelUnInstall = 5
    UnInstallCompleted = 6
End Enum

''' <summary>
''' Unknown is -1, not 0, so a new ViewType field holds FromDevice until it is set.
''' </summary>
Public Enum ViewType
    Unknown = -1
    FromDevice = 0
    FromPC = 1
    FromWeb = 2
    Screenshot = 3
End Enum

Public Enum WallpaperLoaclType
    iPhone = 0
    iPad = 1
    Android = 2
End Enum

Public Enum frmDriverProgressView
    Real = 0
    Fake = 1
End Enum

Public Enum frmDriverView
    Downloading = 0
    Install = 1
    DownloadFailure = 2
    InstallFailure = 3
End Enum

Public Enum frmFloatingFormViewStyle
    Device = 0
    Nearby = 1
    Friends = 2
    Notification = 3
End Enum

Public Enum frmToNewestType
    None = 0
    Clipboard = 1
    AirIME = 2
    AirCloud = 3
    VideoBackup = 4
    VersionNot = 5
End Enum

''' <summary>
''' The brackets let Error and Stop be member names. These numbers do not match
''' System.Windows.Forms.MessageBoxIcon, where Hand is 16, Question 32, Exclamation 48 and Asterisk
''' 64, so convert between the two by name.
''' </summary>
Public Enum tbMessageBoxIcon
    None = 0
    Asterisk = 1
    [Error] = 2
    Exclamation = 3
    Hand = 4
    Information = 5
    Question = 6
    [Stop] = 7
    Warning = 8
    Sendlog = 9
    PopupsError = 10
    PopupsNoNetwork = 11
End Enum

Public Enum ucViewType
    SuitSize = 0
    SourceSize = 1
    ZoomInOrOut = 2
    Disconnected = 3
    TcpServer = 4
    VNC = 5
End Enum
