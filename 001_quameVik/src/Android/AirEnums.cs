using System;

namespace quameVik.Android
{
    /// <summary>
    /// Kinds of messages raised by the socket layer (AirSocket.OnCallBack) and the transfer server.
    /// </summary>
    public enum AirMsgType
    {
        NULL = -1,
        None = 0,
        Connect,
        Closed,
        MsgConnect,
        MirrorConnect,
        MirrorStopped,
        MirrorAccessibilityDisable,
        MirrorAccountOver,
        MirrorActionBlocked,
        MirrorDeviceOffline,
        MirrorInputPinOver,
        MirrorInputVerification,
        MirrorNoPermission,
        MirrorOverLimit,
        MirrorStopVDSFailed,
        MirrorUserOffline,
        MirrorUserReject,
        RemoteControlEnded,
        MicrophoneEnableNotify,
        ObserveMicroEnable,
        PCConfigChanged,
        AddonRequest,
        ConfirmCandidateStatus,
        DeviceAcceptJoined,
        DeviceClosedWebSocket,
        DeviceGetSocketAddress,
        DeviceReceiveJoinMobile,
        DeviceReceiveTargetWebSocket,
        DeviceRecvTargetWebSocketConfirm,
        FILE_TRANSFER_RESPOND,
        VERIFY_FILE,
        ANALYZING_TRANSFER_FILE,
        AIR_MSG_TYPE_LOG,
        AIR_MSG_TYPE_LOG_BACKUPINSTALL,
        AIR_MSG_TYPE_LOG_BATTERY,
        AIR_MSG_TYPE_LOG_FILEUPLOAD,
        AIR_MSG_TYPE_REQUEST
    }

    /// <summary>Target of a transfer task (TaskSocketHeader.TaskType, AirFileArgs.TargetType).</summary>
    public enum AirTargetType
    {
    }

    /// <summary>State of AirTcpClient.</summary>
    public enum AirTcpState
    {
        Close = 0,
        Open,
        Error
    }

    /// <summary>Where a transfer comes from.</summary>
    public enum AirTransferFrom
    {
        Friend = 0,
        Email,
        Feedback,
        LogFile
    }

    /// <summary>Answer to a file verification request.</summary>
    public enum AirTransferVerifyState
    {
        FAILURE = 0,
        SUCCESS = 1
    }

    public enum AirVoipStatus
    {
    }

    public enum AirNearbyDevicesErrorEventType
    {
    }

    public enum AirPushState
    {
    }

    public enum AirRemoteSupportAddonStatus
    {
    }

    public enum AirRemoteSupportConnectStatus
    {
        Processing = 0
    }

    public enum AirRootState
    {
    }

    public enum AirSendPubKeyState
    {
    }

    public enum AndroidBatteryHealth
    {
    }

    public enum AndroidBatteryStatus
    {
    }

    public enum AndroidDaemonInstallState
    {
        NeedInstall = 0
    }

    public enum AndroidDeviceState
    {
        Disconnected = 0,
        Connected
    }

    public enum AndroidFileTypes
    {
        Unknown = 0,
        FILE,
        FOLD,
        AIR_TYPE_FILE
    }

    public enum AndroidMediaTypes
    {
        Null = 0,
        Image,
        Video,
        Audio,
        iPhone
    }

    public enum BroadcastEnum
    {
        SourceLogout = 0
    }

    /// <summary>Functions of a purchased plan (AirUser.PerchasedFunction).</summary>
    [Flags]
    public enum CastFunction
    {
        RemoteAndAirPlay = 1
    }

    public enum DataGatherStatus
    {
    }

    public enum DownloadFileFromPhoneState
    {
        Unknown = 0,
        DownloadFileFromPhone_Success
    }

    public enum DummyDeviceType
    {
    }

    public enum EmptyAccountMode
    {
    }

    public enum ExceptionStatus
    {
    }

    public enum FileSendFailureDisposeType
    {
        Stop = 0
    }

    public enum InstallPluginType
    {
    }

    public enum MouseEventType
    {
        Press,
        Update,
        Release
    }

    public enum PermissionType
    {
    }

    public enum skDeviceActionStatus
    {
    }

    public enum skWallpaperStatus
    {
    }

    public enum FilePushStatus
    {
        Pushing = 0,
        PushFailed,
        PushWarnning,
        PushSuccess
    }

    public enum FilePushDetailStatus
    {
    }

    public enum DeletePushDetailStatus
    {
    }

    public enum DeletePushErrorCode
    {
    }
}
