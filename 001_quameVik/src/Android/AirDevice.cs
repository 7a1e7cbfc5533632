using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// The names of AirDevice that differ from another of its names only in letter case
    /// (DeviceId / DeviceID, model / Model, client / Client, targetID / TargetID, status). They
    /// read and write the same fields as AirDevice's own names. They stand in this base class
    /// because Visual Basic does not tell such names apart: there the derived class's name hides
    /// the one here, and both reach the same value.
    /// </summary>
    public abstract class AirDeviceCaseNames
    {
        protected string m_DeviceID;
        protected string m_Model;
        protected AirSocket m_Client;
        protected string m_TargetID;
        protected AirDeviceStatus m_Status;

        public string DeviceId
        {
            get { return m_DeviceID; }
            set { m_DeviceID = value; }
        }

        public string model
        {
            get { return m_Model; }
            set { m_Model = value; }
        }

        /// <summary>The socket that talks to this device.</summary>
        public AirSocket client
        {
            get { return m_Client; }
            set { m_Client = value; }
        }

        public string targetID
        {
            get { return m_TargetID; }
            set { m_TargetID = value; }
        }

        public AirDeviceStatus status
        {
            get { return m_Status; }
            set { m_Status = value; }
        }
    }

    /// <summary>
    /// A phone, tablet or computer of the account, a device found on the local network, or a
    /// pseudo device (e-mail, feedback, log file, a friend). One record under the three naming
    /// styles its callers use: PascalCase, the server's snake_case fields and the LAN's lowercase
    /// fields; where two names mean the same value they share one field.
    /// </summary>
    public class AirDevice : AirDeviceCaseNames
    {
        private static AirDevice s_LocalDevice;
        private static readonly Dictionary<string, HashSet<string>> s_Registered = new Dictionary<string, HashSet<string>>();

        private string m_UniqueID;
        private string m_DeviceName;
        private string m_NickName;
        private string m_AccountID;
        private string m_Manu;
        private string m_OSVersion;
        private string m_AppVersion;
        private string m_IP;
        private AirErrorCode m_ErrCode;
        private AirMirrorInfo m_AirMirror;
        private readonly Dictionary<string, byte[]> m_VerifiedFiles = new Dictionary<string, byte[]>();

        public AirDevice()
        {
        }

        /// <summary>A pseudo device (e-mail, feedback, log file) named by its id.</summary>
        public AirDevice(string strDeviceID)
        {
            m_DeviceID = strDeviceID;
            m_DeviceName = strDeviceID;
        }

        /// <summary>This computer, as the source of a screen share.</summary>
        public static AirDevice LocalDevice
        {
            get
            {
                if (s_LocalDevice == null)
                    s_LocalDevice = new AirDevice() { IsPC = true, IsSource = true, device_name = Environment.MachineName };
                return s_LocalDevice;
            }
        }

        #region identity

        public string DeviceID
        {
            get { return m_DeviceID; }
            set { m_DeviceID = value; }
        }

        public string device_id
        {
            get { return m_DeviceID; }
            set { m_DeviceID = value; }
        }

        public string unique_id
        {
            get { return m_UniqueID; }
            set { m_UniqueID = value; }
        }

        public string UDID { get; set; }

        public string uuid { get; set; }

        public string share_code { get; set; }

        public string SessionID { get; set; }

        public string ConnectMsgID { get; set; }

        public string mConnectId { get; set; }

        public string ChannelId { get; set; }

        public string TargetID
        {
            get { return m_TargetID; }
            set { m_TargetID = value; }
        }

        public AirTargetType targetType { get; set; }

        public string account_id
        {
            get { return m_AccountID; }
            set { m_AccountID = value; }
        }

        public string AccountID
        {
            get { return m_AccountID; }
            set { m_AccountID = value; }
        }

        /// <summary>The account the device belongs to.</summary>
        public string UserId
        {
            get { return m_AccountID; }
            set { m_AccountID = value; }
        }

        public string UserName { get; set; }

        private string m_SerialNumber;

        public string SerialNumber
        {
            get { return m_SerialNumber; }
            set { m_SerialNumber = value; }
        }

        public string SerialNo
        {
            get { return m_SerialNumber; }
            set { m_SerialNumber = value; }
        }

        public string ID
        {
            get { return m_DeviceID; }
            set { m_DeviceID = value; }
        }

        /// <summary>Key of the device in the USB device lists.</summary>
        public string USBKey { get; set; }

        /// <summary>Id of the program on the device that this computer talks to.</summary>
        public string ClientID { get; set; }

        public string FingerPrint { get; set; }

        /// <summary>The device id with the mirror mode in use, e.g. "abc-VirtualDisplay".</summary>
        public string DeviceIDAndMirrorType
        {
            get { return string.Format("{0}-{1}", m_DeviceID, ((MqttFeatureType)AirMirror.MirrorRootMod).ToString()); }
        }

        /// <summary>The DeviceIDAndMirrorType a statistics record was opened with.</summary>
        public string DeviceIDAndMirrorTypeOrigin { get; set; }

        public string DeviceIDForCloudTransfer { get; set; }

        public string DeviceTypeForCloudTransfer { get; set; }

        #endregion

        #region names and model

        public string device_name
        {
            get { return m_DeviceName; }
            set { m_DeviceName = value; }
        }

        public string Name
        {
            get { return m_DeviceName; }
            set { m_DeviceName = value; }
        }

        public string DeviceName
        {
            get { return m_DeviceName; }
            set { m_DeviceName = value; }
        }

        public string Nick
        {
            get { return m_NickName; }
            set { m_NickName = value; }
        }

        public string NickName
        {
            get { return m_NickName; }
            set { m_NickName = value; }
        }

        /// <summary>The name to show: the nickname when there is one, else the device name.</summary>
        public string DisplayName
        {
            get { return string.IsNullOrEmpty(m_NickName) ? m_DeviceName : m_NickName; }
        }

        /// <summary>The name the user gave a device found on the local network.</summary>
        public string Alias
        {
            get { return m_NickName; }
            set { m_NickName = value; }
        }

        public string Model
        {
            get { return m_Model; }
            set { m_Model = value; }
        }

        /// <summary>The maker's name as the phone reports it (e.g. "HTC").</summary>
        public string ModelName
        {
            get { return m_Manu; }
            set { m_Manu = value; }
        }

        public string HarewareModel { get; set; }

        /// <summary>The model's name as sold.</summary>
        public string MarketName { get; set; }

        public string ProductName { get; set; }

        public string manu
        {
            get { return m_Manu; }
            set { m_Manu = value; }
        }

        public AirDeviceType device_type { get; set; }

        public AirDeviceType DeviceType { get; set; }

        public AirModelKey DeviceModelKey { get; set; }

        public string Type { get; set; }

        public string os_version
        {
            get { return m_OSVersion; }
            set { m_OSVersion = value; }
        }

        public string OSVersion
        {
            get { return m_OSVersion; }
            set { m_OSVersion = value; }
        }

        public string app_version
        {
            get { return m_AppVersion; }
            set { m_AppVersion = value; }
        }

        public string AppVersion
        {
            get { return m_AppVersion; }
            set { m_AppVersion = value; }
        }

        /// <summary>Version number of the phone's app.</summary>
        public int Version { get; set; }

        public int MAJORVERSION { get; set; }

        public int StartRequestVersion { get; set; }

        public int BizdaemonVersion { get; set; }

        public int RemoteControlVersion { get; set; }

        public int ScreenRotation { get; set; }

        public string IMEPackage { get; set; }

        public string CertificatePrivateString { get; set; }

        /// <summary>Version strings of the phone's parts (hardwareVersion, clientVersion, controllerVersion).</summary>
        public Dictionary<string, string> DynamicData { get; set; } = new Dictionary<string, string>();

        #endregion

        #region connection

        public AirSocket Client
        {
            get { return m_Client; }
            set { m_Client = value; }
        }

        public AirSocket Socket
        {
            get { return m_Client; }
            set { m_Client = value; }
        }

        /// <summary>The LAN service the device announced.</summary>
        public string service { get; set; }

        public string ip
        {
            get { return m_IP; }
            set { m_IP = value; }
        }

        public string IPForLan
        {
            get { return m_IP; }
            set { m_IP = value; }
        }

        /// <summary>Address of a device found on the local network (its key in AirUser.Devices).</summary>
        public string Address
        {
            get { return m_IP; }
            set { m_IP = value; }
        }

        public int Port { get; set; }

        public int AirMirrorPort { get; set; }

        public int DiscoverType { get; set; }

        public AirLinkDeviceType PTAirLink { get; set; }

        public AirDeviceStatus DeviceStatus
        {
            get { return m_Status; }
            set { m_Status = value; }
        }

        public AirDeviceStatus ClientStatus
        {
            get { return m_Status; }
            set { m_Status = value; }
        }

        public DateTime ClientOfflineTime { get; set; }

        public string ConnectFailedTip { get; set; }

        /// <summary>The device can be reached now (online on the LAN, the WAN or a direct connection).</summary>
        public bool Connected
        {
            get { return IsDeviceOnline(); }
        }

        /// <summary>The device's picture, shown on its tile; Nothing until one is loaded.</summary>
        public System.Drawing.Image Image { get; set; }

        /// <summary>The small icon drawn on the device's row of the mirror windows; the device's picture unless one is set.</summary>
        public System.Drawing.Image VNCOnWindowIcon
        {
            get { return m_VNCOnWindowIcon ?? Image; }
            set { m_VNCOnWindowIcon = value; }
        }
        private System.Drawing.Image m_VNCOnWindowIcon;

        public AirErrorCode ErrCode
        {
            get { return m_ErrCode; }
            set { m_ErrCode = value; }
        }

        public AirErrorCode ErrorCode
        {
            get { return m_ErrCode; }
            set { m_ErrCode = value; }
        }

        public bool IsUseWssSignalType { get; set; }

        /// <summary>The device answered the last ping.</summary>
        public bool HasPing { get; set; }

        /// <summary>How the owner of the device answered the request to be let in.</summary>
        public AirManualAuthState HasRejectManualAuth { get; set; }

        /// <summary>The phone's accessibility service, which carries remote input, is running.</summary>
        public bool IsAccessibleInit { get; set; }

        public bool IsMobileChannelReady { get; set; }

        /// <summary>The data and command channel of the device (an IAirMobileDeviceData, or a CoreFoundation.IDevice for USB).</summary>
        public object DeviceData { get; set; }

        public AirMobileData MobileData
        {
            get { return DeviceData as AirMobileData; }
            set { DeviceData = value; }
        }

        #endregion

        #region kind and abilities

        public bool IsPC { get; set; }

        public bool IsSOS { get; set; }

        public bool IsRS { get; set; }

        public bool IsIOS { get; set; }

        /// <summary>The mirror window of this device closes its parent window when it closes.</summary>
        public bool CloseParent { get; set; }

        /// <summary>Where a remote-support connection to the device stands; set through SetRemoteSupportConnectStatus.</summary>
        public AirRemoteSupportConnectStatus mRemoteSupportConnectStatus;

        public int RemoteSupportStatus
        {
            get { return (int)mRemoteSupportConnectStatus; }
        }

        public event EventHandler<AirEventArgs> OnRemoteSupportConnectStatusChanged;

        /// <summary>Package names of the apps known to be installed on the device.</summary>
        public List<string> InstalledApps { get; } = new List<string>();

        /// <summary>Keyboard input to this device is sent as the whole text on every change (true) or key by key (false).</summary>
        public bool ImeSendingBuffered { get; set; }

        /// <summary>Raised when the shortcut keys set for this device change.</summary>
        public event EventHandler<SettingsChangedEventArgs> ShortcutKeyChanged;

        public void SetRemoteSupportConnectStatus(AirRemoteSupportConnectStatus status)
        {
            mRemoteSupportConnectStatus = status;
            var handler = OnRemoteSupportConnectStatusChanged;
            if (handler != null)
                handler(this, new AirEventArgs(AirMsgType.None, status, this));
        }

        public bool IsSource { get; set; }

        public bool IsDummyDevice { get; set; }

        public bool IsAddFriend { get; set; }

        public int ManualGroup { get; set; }

        public AirTransferFrom deviceFrom { get; set; }

        public bool CanSendFiles { get; set; }

        public bool CanShowNotification { get; set; }

        public AirCloudTranferSetting CloudTranferSetting { get; set; }

        public bool SupportMirror { get; set; }

        public ARSupportState SupportAR { get; set; }

        public bool ControlEnable { get; set; }

        public int LivingType { get; set; }

        public bool NoStatistic { get; set; }

        public bool HasFirstDownloadBigFileAndInstall { get; set; }

        public bool HasJudgeMdmStatusSuccess { get; set; }

        public bool HasUploadSwitchToV3SS { get; set; }

        #endregion

        #region mirror

        public AirMirrorInfo AirMirror
        {
            get
            {
                if (m_AirMirror == null)
                    m_AirMirror = new AirMirrorInfo(this);
                return m_AirMirror;
            }
            set { m_AirMirror = value; }
        }

        public MqttRTCClient WebRTC { get; set; }

        public int MirrorCompressionRate { get; set; }

        public bool DefaultCloseMicrophoneSound { get; set; }

        public int display_screen_count { get; set; }

        public int display_screen_index { get; set; }

        public RTCQualityType display_quality { get; set; }

        public int display_fps { get; set; }

        public int display_show_mouse { get; set; }

        #endregion

        #region phone summary

        /// <summary>The phone's mobile network.</summary>
        public class DSInfo
        {
            /// <summary>Name of the network operator.</summary>
            public string Operator { get; set; }
        }

        public DSInfo DS { get; set; } = new DSInfo();

        public AndroidDevice.HostInfo Host { get; set; } = new AndroidDevice.HostInfo();

        public string AndroidID { get; set; }
        public string BasebandVersion { get; set; }
        public string KernelVersion { get; set; }
        public string NetWorkType { get; set; }
        public string TotalMemory { get; set; }
        public string IMEI { get; set; }
        public string MACAddress { get; set; }
        public string Cpu { get; set; }
        public string Packplatform { get; set; }
        public string ScreenResolution { get; set; }
        public string ScreenWidth { get; set; }
        public string ScreenHeight { get; set; }
        public string IsWifiEnabled { get; set; }
        public long UsageLevel { get; set; }
        public bool IsAcPowered { get; set; }
        public string IsRoot { get; set; }
        public string DataDisk { get; set; }
        public string RootDisk { get; set; }
        public long ContactCount { get; set; }
        public long MessageCount { get; set; }
        public long ApplicationCount { get; set; }
        public long SystemAppCount { get; set; }
        public long AudioCount { get; set; }
        public long AudioSize { get; set; }
        public long MovieCount { get; set; }
        public long MovieSize { get; set; }
        public long PictureCount { get; set; }
        public long PictureSize { get; set; }
        public long EbookCount { get; set; }
        public long EbookSize { get; set; }

        #endregion

        #region methods

        /// <summary>Sends a command object to the device over its socket, as one line of JSON.</summary>
        public void SendSocketCommand(JsonObject json)
        {
            if (json != null)
                SendJsonMessage(json.ToString() + "\n");
        }

        /// <summary>Sends JSON text to the device over its socket, connecting it first when needed.</summary>
        public void SendJsonMessage(string strMessage)
        {
            if (m_Client == null || strMessage == null)
                return;
            if (!m_Client.IsConnected() && !m_Client.Connect())
                return;
            m_Client.WriteText(strMessage);
        }

        /// <summary>Asks the phone to open its settings screen (where the user grants the mirror permission).</summary>
        public void showSetting()
        {
            JsonObject json = new JsonObject();
            json["cmd"] = "show_setting";
            SendSocketCommand(json);
        }

        /// <summary>Reloads the device's values (its summary) from the phone, on a worker thread.</summary>
        public void LoadDeviceValue()
        {
            AirMobileData data = MobileData;
            if (data != null)
                data.GetDeviceSummaryThread();
        }

        public bool IsDeviceOnline()
        {
            return m_Status == AirDeviceStatus.LAN || m_Status == AirDeviceStatus.WAN
                || m_Status == AirDeviceStatus.STATUS_ONLINE || m_Status == AirDeviceStatus.Connected;
        }

        /// <summary>A device the server knows (it has a device id), as against one only seen on the LAN.</summary>
        public bool IsGlobalDevice()
        {
            return !string.IsNullOrEmpty(m_DeviceID);
        }

        /// <summary>Starts a new mirror session: no error of an earlier one is kept (the caller resets the mirror state).</summary>
        public void EnterFuction()
        {
            m_ErrCode = AirErrorCode.None;
        }

        /// <summary>The user cancelled the connection.</summary>
        public void OnCancelDeviceConn()
        {
            m_ErrCode = AirErrorCode.VncLinkDeviceCancel;
        }

        /// <summary>Lets go of the socket the mirror client used.</summary>
        public void ReleaseHandlerForClient()
        {
            if (m_Client != null)
            {
                m_Client.Close();
                m_Client = null;
            }
        }

        public void UpdateMonitorAddress(string strAddress, int intPort)
        {
            m_IP = strAddress;
            Port = intPort;
        }

        public void UpdateAirMirrorAddress(string strAddress, int intPort)
        {
            m_IP = strAddress;
            AirMirrorPort = intPort;
        }

        /// <summary>Key of the device's cloud backup folder in the settings: account and device.</summary>
        public string GetAirCloudBackupPathKey()
        {
            return m_AccountID + "-" + m_DeviceID;
        }

        /// <summary>Records the checksum of a file the device's transfer has verified.</summary>
        public void SetVerifiedFile(string strPath, byte[] checksum)
        {
            lock (m_VerifiedFiles)
                m_VerifiedFiles[strPath] = checksum;
        }

        /// <summary>Drops a transfer channel (key) of a device.</summary>
        public static void UnregisterDevice(string strDeviceID, string strKey)
        {
            lock (s_Registered)
            {
                HashSet<string> keys;
                if (strDeviceID != null && s_Registered.TryGetValue(strDeviceID, out keys))
                {
                    keys.Remove(strKey);
                    if (keys.Count == 0)
                        s_Registered.Remove(strDeviceID);
                }
            }
        }

        #endregion
    }
}
