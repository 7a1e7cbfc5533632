/*
 * Holds the application's settings as static state shared by the whole process. The static
 * constructor first sets fallback values and built-in base addresses, then parses an embedded XML
 * resource into m_dicServerSetting keyed by element name, and then runs startup steps that depend
 * on Folder.AppType. Most URL properties call GetServerSetting on each read with a base address
 * and a configuration key; others append fixed paths or query strings to a base URL. User
 * preferences are read and written through SettingCache, Base64, Base64X or LoadValue/SaveValue
 * rather than held in fields. The share-code helpers load the stored remote support history, merge
 * or update entries by SCode, and save the whole list back.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using System.Net;
using System.Runtime.Serialization;
using quameVik.Android.Business;
using quameVik.Android.RemoteSupport;
using quameVik.CoreFoundation;
using quameVik.CoreModule;
using quameVik.Android.Properties;

namespace quameVik.Android
{
    public partial class AirSetting
    {
        #region Properties
        /// <summary>
        /// Server configuration filled by the static constructor. The key is each element name
        /// under the XML root and the value is its inner text. The loop assigns through the indexer
        /// rather than Add, so a repeated element name replaces the earlier value instead of
        /// throwing.
        /// </summary>
        private static Dictionary<string, string> m_dicServerSetting;
        public static string mEncryptKey;

        private static bool m_blnIsLoadServerSetting;
        private static bool m_blnIsPushDebug;
        private static bool m_blnIsAdvanceDebug;
        private static string m_strDebugPushUrl;
        private static string m_strDebugPostUrl;
        public static int SplashTimeInSecs;
        public static int ShortFileNameTotalLength;
        public static int ShortFileNameExtendLength;
        public static Dictionary<string, string> DebugModeUrls;
        public static CastSurveyInfo CastSInfo;
        public static Dictionary<string, CastBluetooth> CastBluetooths;
        private static string m_strPCCastCodeName;
        private static string m_strPCCastCode;
        private static string m_strAppKey;
        private static string m_strAppSecret;
        private static string m_strAppId;
        private static string m_strUrlAirPc;
        private static string m_strUrlPushServer;
        private static string m_strUrlPushBackServer;
        private static string m_strUrlDataBack;
        private static string m_strBitDataBackPath;
        private static string m_strUrlAccount;
        private static string m_strUrlAuth;
        private static string m_strUrlUploadToken;
        private static string m_strUrlUploadTokenBackup;
        private static string m_strUrlAccountBackup;
        private static string m_strUrlDownloadBackup;
        private static string m_strUrlWebSite;
        private static string m_strUrlWebSiteCn;
        private static string m_strUrlHelpCenter;
        private static string m_strUrlForum;
        private static string m_strUrlDownloadPage;
        private static string m_strUrlGuideDefault;
        private static string m_strUrlGuideBackup;
        private static string m_strUrlConnectFailureGuide;
        private static string m_strUrlNearbyGuide;
        private static string m_strUrlUSBGuide;
        private static string m_strUrlBlueToothGuide;
        private static string m_strUrlKnockoutGuide;
        private static string m_strUrlPermissionGuide;
        private static string m_strUrlNoRootGuide;
        private static string m_strUrlPictureUploadToken;
        private static string m_strUrlCloudDownload;
        private static string m_strUrlCloudResumeCallback;
        private static string m_strUrlPCIcon;
        private static string m_strUrlFeedbackCallback;
        private static string m_strUrlFeedbackUpload;
        private static string m_strUrlStat;
        private static string m_strUrlStatUs;
        private static string m_strUrlStatWed;
        private static string m_strUrlStatWs;
        private static string m_strUrlPushCollect;
        private static string m_strUrlPCLog;
        private static string m_strUrlDownloadResource;
        private static string m_strUrlWssMsg;
        private static string m_strUrlUpgrade;
        private static string m_strUrlWssPush;
        private static string m_strUrlChannelPush;
        private static string m_strUrlPubWss;
        private static string m_strUrlFeedback;
        private static int m_intPCDeviceTypeNum;
        private static bool m_blnChannelTestLoginResult;
        public static string LatestAirDroidPhoneVersion;
        private static string m_strPushHost;
        private static string m_strPostHost;
        private static string m_strSessionID;
        private static string m_strSessionKey;
        private static string m_strWebPkgVersion;
        /// <summary>
        /// In-memory state only, unlike IsAirPlayAutoRun, which is persisted. It starts at
        /// AirPlayStatus.Off on every launch and changes only through the AirPlayState setter.
        /// </summary>
        private static AirPlayStatus m_AirPlayState;
        private static int m_intFloatingButtonX;
        private static int m_intFloatingButtonY;
        private static string m_strServerRegion;
        private static bool m_blnIsProxyEnabled;
        private static bool m_blnForceSmallBlock;
        private static long m_lngTokenExpireSeconds;
        private static int m_intQiNiuBlockSize;
        private static int m_intAwsBlockSize;
        private static int m_intUploadRetryCount;
        private static int m_intMaxMemoryCacheSize;
        private static bool m_blnForceQiNiu;
        private static bool m_blnEnableResumeUpload;
        /// <summary>
        /// Not set by the static constructor, so it reads 0 until ServerTimeStamp is assigned.
        /// </summary>
        private static long m_lngServerTimeStamp;
        private static long m_lngBatchRetryCount;
        private static int m_intDeviceNameMaxLength;
        public static bool CanSkipEmailVerification;
        private static bool m_blnEnableSendPushStat;
        private static bool m_blnEnableCollect;
        private static bool m_blnEnableWebsocketCloseLinkStat;
        private static bool m_blnEnableSendAirMirrorNotSupport;
        private static bool m_blnCanSendGAStat;
        private static bool m_blnCanCheckSpell;
        private static AirCastConnectType m_CastConnectType;
        private static bool m_blnCanUseWs;
        private static bool m_blnCanUseCloudSetting;
        private static bool m_blnEnableAirMirrorMouseWheel;
        private static bool m_blnEnableWebRTC;
        private static bool m_blnSeverEnableWebRTC;
        private static int m_intStreamingSettingDefault;
        private static int m_intStreamingLogLevel;
        private static bool m_blnStreamingSettingUser;
        private static bool m_blnShowQuickWeb;
        private static string m_strTokenSalt;
        private static bool m_blnEnableADBAirMirror;
        private static bool m_blnEnableSendFailPushStat;
        private static bool m_blnEnableSendSuccesPushStat;
        private static bool m_blnEnablePreSendSuccesPushStat;
        private static string m_strStoreConfig;
        private static bool m_blnIsThirdPartyReg;
        private static int m_intNearbyCount;
        public static bool NeedUpdateAppIcon;
        private static string m_strAppIconDate;
        private static bool m_blnShowNearbyTip;
        private static bool m_blnShownNearbyTip;
        private static bool m_blnShowFloatingGuide;
        private static int m_intMaxLogCount;
        public static bool DisableRepeatedAirMirrorFailedStat;
        public static bool EnableDataHeartbeat;
        public static int AdvertismentSwitchSecs;
        public static int AdvertismentRefreshSecs;
        private static int m_intReconnectCount;
        private static string m_strGAID;
        private static bool m_blnShowAllContact;
        private static bool m_blnShowSendEmailGuide;
        private static bool m_blnShowEditNickname;
        public static string EditorSupportFormat;
        #endregion

        /// <summary>
        /// Static event for setting changes. Because there is no instance, subscribers always
        /// receive a null sender and must rely on the event args alone.
        /// </summary>
        public static event EventHandler<SettingsChangedEventArgs> SettingsChanged;
        /// <summary>
        /// Calls subscribers synchronously on the caller's thread, in subscription order. With no
        /// subscribers the null check makes the call do nothing.
        /// </summary>
        public static void RaiseSettingsChanged(SettingsChangedEventArgs args)
        {
            if (SettingsChanged != null)
                SettingsChanged(null, args);
        }
        public static bool IsDebugMode
        {
            get { return false; }
        }

        public static bool IsAdvanceDebugMode
        {
            get { return false; }
        }

        public static bool ForceUsingWebsocket
        {
            get { return false; }
        }

        /// <summary>
        /// Searches the merged list from GetPCCastShareCode, so the local code at index 0 is
        /// checked first and then stored history in saved order. It returns the CustomCodeName of
        /// the first entry whose SCode equals code exactly (ordinal, case-sensitive), or an empty
        /// string when none matches.
        /// </summary>
        public static string GetPCCastShareCodeNane(string code)
        {
            List<AirRemoteSupportHistory> codeHistory = GetPCCastShareCode();
            foreach(AirRemoteSupportHistory history in codeHistory)
            {
                if(history.SCode == code)
                {
                    return history.CustomCodeName;
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Builds a list whose index 0 is always the entry for this PC's own code, followed by
        /// every other stored history entry in saved order. For example, with local code X and
        /// stored history [A, X', B], where X' has SCode X, the result is [X', A, B]. With empty
        /// history the result is just the synthesized local entry.
        /// </summary>
        public static List<AirRemoteSupportHistory> GetPCCastShareCode()
        {
            List<AirRemoteSupportHistory> codeHistory = AirRemoteSupportHistory.GetRemoteSupportHistory();
            List<AirRemoteSupportHistory> codeHistoryResult = new List<AirRemoteSupportHistory>();
            // Synthesized entry for the current code, built from PCCastCodeName and PCCastCode.
            // HasPubKey is false because no key has been exchanged for it yet. A stored record
            // with the same SCode replaces it below.
            AirRemoteSupportHistory localHistory = new AirRemoteSupportHistory
            {
                CustomCodeName = PCCastCodeName,
                SCode = PCCastCode,
                HasPubKey = false
            };
            codeHistoryResult.Add(localHistory);
            foreach (AirRemoteSupportHistory history in codeHistory)
            {
                // A stored record matching the local code overwrites slot 0 rather than being
                // appended, so the local code never appears twice. If several stored records share
                // that SCode, the last one in the loop ends up at index 0.
                if(history.SCode == localHistory.SCode)
                {
                    codeHistoryResult[0] = history;
                }
                else
                {
                    codeHistoryResult.Add(history);
                }
            }
            return codeHistoryResult;
        }

        /// <summary>
        /// Upsert by SCode. When a stored entry has the same code, only its CustomCodeName changes;
        /// use count, public key and other fields are kept. Otherwise the argument is appended as
        /// given. Either way the whole list is saved through SaveSuportHistory.
        /// </summary>
        public static void AddPCCastShareCode(AirRemoteSupportHistory history)
        {
            List<AirRemoteSupportHistory> codeHistory = AirRemoteSupportHistory.GetRemoteSupportHistory();
            foreach(AirRemoteSupportHistory existHistory in codeHistory)
            {
                if(existHistory.SCode == history.SCode)
                {
                    // Only the display name is copied from the argument. The early return stops
                    // the loop and skips the append below, so a matching code never produces a
                    // second record.
                    existHistory.CustomCodeName = history.CustomCodeName;
                    AirRemoteSupportHistory.SaveSuportHistory(codeHistory);
                    return;
                }
            }
            // Reached only when no stored entry matched, so the new record goes at the end of the
            // saved list.
            codeHistory.Add(history);
            AirRemoteSupportHistory.SaveSuportHistory(codeHistory);
        }

        /// <summary>
        /// Updates an existing stored entry after a successful use: it sets the name, bumps the use
        /// count, marks a public key as present and stores that key. If no stored entry has the
        /// same SCode, nothing is changed or saved.
        /// </summary>
        public static void UpdatePCCastShareCode(AirRemoteSupportHistory history)
        {
            List<AirRemoteSupportHistory> codeHistory = AirRemoteSupportHistory.GetRemoteSupportHistory();
            foreach (AirRemoteSupportHistory existHistory in codeHistory)
            {
                if (existHistory.SCode == history.SCode)
                {
                    existHistory.CustomCodeName = history.CustomCodeName;
                    // The count comes from the argument, not from the stored record. For example,
                    // with the stored value at 3 and history.HasUseCount at 5, the saved value
                    // becomes 6. Callers must pass a record whose HasUseCount is current.
                    existHistory.HasUseCount = history.HasUseCount + 1;
                    existHistory.HasPubKey = true;
                    existHistory.PubKey = history.PubKey;
                    AirRemoteSupportHistory.SaveSuportHistory(codeHistory);
                    return;
                }
            }
        }

        /// <summary>
        /// Rewrites the history keeping only entries whose RemarkType is 1. It starts from
        /// GetPCCastShareCode, so the list also includes the local code entry at index 0; that
        /// entry is saved only if it passes the same RemarkType test.
        /// </summary>
        public static void ClearPCCastShareCode()
        {
            List<AirRemoteSupportHistory> historyList = GetPCCastShareCode();
            // RemoveAll filters in place in one pass. Any RemarkType other than 1, including zero
            // or other values, is dropped.
            historyList.RemoveAll(x => { return x.RemarkType != 1; });
            AirRemoteSupportHistory.SaveSuportHistory(historyList);
        }

        /// <summary>
        /// 调试模式强制推送用正式的URLPUSH（服务器改为多URLPUSH配置）
        /// </summary>
        /// <returns></returns>
        public static bool IsPushDebugMode()
        {
            return false;
        }
        #region Environment
        public static string AirContextMenuPath
        {
            get
            {
                if (IsBeta)
                    return "logo_plus";
                if (IsDebugMode)
                    return "logo_plus";
                else
                    return "logo_plus";
            }
        }

        /// <summary>
        /// Runs once, before the first access to any static member. The order matters: fields get
        /// fallbacks first, so later steps and the catch path always leave usable defaults; then
        /// the XML resource fills m_dicServerSetting; then app-type and startup-dependent settings
        /// are applied.
        /// </summary>
        static AirSetting()
        {
            // The collections are created before the try block, so the dictionaries are non-null
            // even when loading the resource fails and every later lookup sees at most an empty
            // table.
            m_dicServerSetting = new Dictionary<string, string>();
            mEncryptKey = @"force_encryption";
            m_blnIsLoadServerSetting = false;
            m_blnIsPushDebug = false;
            m_blnIsAdvanceDebug = false;
            m_strDebugPushUrl = string.Empty;
            m_strDebugPostUrl = string.Empty;
            SplashTimeInSecs = 2;
            ShortFileNameTotalLength = 20;
            ShortFileNameExtendLength = 7;
            DebugModeUrls = new Dictionary<string, string>();
            CastSInfo = new CastSurveyInfo();
            CastBluetooths = new Dictionary<string, CastBluetooth>();
            m_strPCCastCodeName = string.Empty;
            m_strPCCastCode = string.Empty;
            m_strAppKey = string.Empty;
            m_strAppSecret = string.Empty;
            m_strAppId = string.Empty;

            // Built-in base addresses. URL properties pass these to GetServerSetting as the first
            // argument alongside a key, or extend them with a path. Fields set to string.Empty
            // here have no built-in base.
            m_strUrlAirPc = @"http://account.remotedesk.example/yaws/servlet/air_pc";
            m_strUrlPushServer = @"http://push.remotedesk.example/yaws/servlet/push";
            m_strUrlPushBackServer = @"http://push-back.remotedesk.example/yaws/servlet/push";
            m_strUrlDataBack = @"http://www.remotedesk.example/yaws/servlet/databack";
            m_strBitDataBackPath = @"/bitdataback.yaws";
            m_strUrlAccount = @"http://account.remotedesk.example/yaws/servlet/account";
            m_strUrlAuth = @"http://account.remotedesk.example/yaws/servlet/auth";
            m_strUrlUploadToken = @"https://files.remotedesk.example/air/transform/uptoken/";
            m_strUrlUploadTokenBackup = string.Empty;
            m_strUrlAccountBackup = string.Empty;
            m_strUrlDownloadBackup = string.Empty;
            m_strUrlWebSite = string.Empty;
            m_strUrlWebSiteCn = string.Empty;
            m_strUrlHelpCenter = string.Empty;
            m_strUrlForum = string.Empty;
            m_strUrlDownloadPage = string.Empty;
            m_strUrlGuideDefault = string.Empty;
            m_strUrlGuideBackup = string.Empty;
            m_strUrlConnectFailureGuide = string.Empty;
            m_strUrlNearbyGuide = string.Empty;
            m_strUrlUSBGuide = string.Empty;
            m_strUrlBlueToothGuide = string.Empty;
            m_strUrlKnockoutGuide = string.Empty;
            m_strUrlPermissionGuide = string.Empty;
            m_strUrlNoRootGuide = string.Empty;
            m_strUrlPictureUploadToken = @"https://files.remotedesk.example/air/transform/uptoken/picture/";
            m_strUrlCloudDownload = @"https://download.remotedesk.example/air/transform/download/";
            m_strUrlCloudResumeCallback = @"http://files.remotedesk.example/air/transform/resume/callback";
            m_strUrlPCIcon = @"http://dl.remotedesk.example/pkg/PCIcon/";
            m_strUrlFeedbackCallback = @"http://files.remotedesk.example/air/transform/feedback/callback";
            m_strUrlFeedbackUpload = @"http://files.remotedesk.example/air/transform/feedback/";
            m_strUrlStat = @"http://stat.remotedesk.example/yaws/servlet/pub_stat";
            m_strUrlStatUs = @"http://stat-us.remotedesk.example/yaws/servlet/pub_stat";
            m_strUrlStatWed = @"http://stat-wed.remotedesk.example/yaws/servlet/pub_stat";
            m_strUrlStatWs = @"http://stat-ws.remotedesk.example/yaws/servlet/pub_stat";
            m_strUrlPushCollect = @"http://push-back.remotedesk.example/yaws/servlet/push_collect";
            m_strUrlPCLog = @"http://push-back.remotedesk.example/yaws/servlet/pc_log";
            m_strUrlDownloadResource = @"http://www.remotedesk.example/yaws/servlet/downloadResource";
            m_strUrlWssMsg = @"http://wssmsg.remotedesk.example/yaws/servlet/wss_msg";
            m_strUrlUpgrade = @"http://www.remotedesk.example/yaws/servlet/upgrade";
            m_strUrlWssPush = @"wss://push.remotedesk.example/yaws/servlet/push";
            m_strUrlChannelPush = @"http://cpush.remotedesk.example/yaws/servlet/channelPush";
            m_strUrlPubWss = @"wss://push.remotedesk.example/yaws/servlet/pub_wss";
            m_strUrlFeedback = @"http://account.remotedesk.example/yaws/servlet/feedback";
            LatestAirDroidPhoneVersion = @"2.7.0.2";
            m_strPushHost = "";
            m_strPostHost = "";
            m_strSessionID = "";
            m_strSessionKey = "";
            m_strWebPkgVersion = string.Empty;
            m_AirPlayState = AirPlayStatus.Off;
            m_intFloatingButtonX = int.MinValue;
            m_intFloatingButtonY = int.MinValue;
            m_blnIsProxyEnabled = false;
            m_blnForceSmallBlock = false;
            // Sizes in bytes from powers of two: 4 × 2^20 = 4,194,304 and 5 × 2^20 = 5,242,880.
            // The cast applies to Math.Pow's double before multiplying, so the multiplication is
            // done in int.
            m_intQiNiuBlockSize = 4 * (int)(Math.Pow(2, 20));
            m_intAwsBlockSize = 5 * (int)Math.Pow(2, 20);
            m_intUploadRetryCount = 0;
            // 300 × 1,048,576 = 314,572,800 bytes, well within int range (maximum 2,147,483,647).
            m_intMaxMemoryCacheSize = 300 * (int)Math.Pow(2, 20);
            m_blnForceQiNiu = false;
            m_blnEnableResumeUpload = true;
            // Initial values for the BatchRetryCount and DeviceNameMaxLength properties. Those
            // properties have setters over these fields, so the values can be changed at runtime.
            m_lngBatchRetryCount = 5;
            m_intDeviceNameMaxLength = 25;
            CanSkipEmailVerification = true;
            m_blnEnableSendPushStat = false;
            m_blnEnableCollect = false;
            m_blnEnableWebsocketCloseLinkStat = true;
            m_blnEnableSendAirMirrorNotSupport = false;
            m_blnCanSendGAStat = true;
            m_blnCanCheckSpell = true;
            m_CastConnectType = AirCastConnectType.Streaming;
            m_intStreamingSettingDefault = 2;
            m_blnStreamingSettingUser = false;
            m_blnShowQuickWeb = true;
            m_strTokenSalt = string.Empty;
            m_blnEnableADBAirMirror = false;
            m_blnEnableSendFailPushStat = false;
            m_blnEnableSendSuccesPushStat = false;
            m_blnEnablePreSendSuccesPushStat = false;
            m_strStoreConfig = string.Empty;
            m_blnIsThirdPartyReg = false;
            m_intNearbyCount = 0;
            NeedUpdateAppIcon = false;
            m_blnShowNearbyTip = false;
            m_blnShownNearbyTip = false;
            m_blnShowFloatingGuide = false;
            m_intMaxLogCount = 128;
            DisableRepeatedAirMirrorFailedStat = false;
            EnableDataHeartbeat = true;
            AdvertismentSwitchSecs = 8;
            // 86,400 seconds is 24 hours; AdvertismentSwitchSecs above is 8 seconds.
            AdvertismentRefreshSecs = 86400;
            m_intReconnectCount = 5;
            m_strGAID = string.Empty;
            EditorSupportFormat = @"JPEG;PNG";

            // Everything after this point is inside one catch-all. An exception escaping a static
            // constructor would surface as TypeInitializationException and make the whole class
            // unusable. Catching it keeps the class working with whatever had been assigned before
            // the failure, and skips the steps that come after it.
            try
            {
                // The configuration is an embedded byte resource, not a file, so it ships inside
                // the assembly and cannot be edited beside the executable.
                byte []xmlBytes = Properties.Resources.xy2Cfg;
                if(IsDebugMode == true)
                {
                    xmlBytes = (byte[])Properties.Resources.ResourceManager.GetObject("xy3Cfg_Debug");
                }

                // The bytes are decoded as UTF-8 before parsing. The resource must be UTF-8 text
                // for element names and values to come through unchanged.
                string xmlString = Encoding.UTF8.GetString(xmlBytes);
                XmlDocument xml = new XmlDocument();
                // LoadXml throws on malformed text, and that exception goes to the outer catch.
                // The loop below reads ChildNodes[0], so the root element must be the document's
                // first node; an XML declaration or leading comment would take that slot and leave
                // the loop with no settings.
                xml.LoadXml(xmlString);

                // Set inside the try block, so CanUseWs stays at its field default of false if
                // reading or parsing the resource throws first.
                CanUseWs = true;
                LoadLocalSetting();

                // 载入配置文件
                // 配置文件内容格式是<node>...</node><node>...</node>
                foreach (XmlNode node in xml.ChildNodes[0].ChildNodes)
                {
                    // Per-node guard, so a single bad node is skipped and the remaining settings
                    // are still loaded.
                    try
                    {
                        string strKey = node.Name;
                        // InnerText joins the text of the node and all its descendants. An element
                        // with nested children yields their texts run together, so each setting
                        // should be a plain text element.
                        string strValue = node.InnerText;
                        if(IsDebugMode == true)
                        {
                            if (!string.IsNullOrEmpty(Debug.DeviceType))
                            {
                                // debug的时候，只对来自配置文件的url进行替换
                                strValue = strValue.Replace(@"{device_type}", Debug.DeviceType);
                            }
                        }
                        
                        m_dicServerSetting[strKey] = strValue;
                    }
                    catch (System.Exception ex)
                    {
                    }
                }

                // Extra startup used only when running as AirDroidCast. Other run types skip the
                // unique ID, the connection limit and the WebRTC decision below.
                if (Folder.AppType == RunType.AirDroidCast)
                {
                    // Creates the unique ID only once per installation. After it is stored, later
                    // starts find it non-empty and keep it. The "N" format writes the GUID as 32
                    // hexadecimal digits without hyphens or braces.
                    if (string.IsNullOrEmpty(SettingCache.GetUniqueID()))
                    {
                        Guid guid = Guid.NewGuid();
                        SettingCache.SetUniqueID(guid.ToString("N"));
                    }
                    // Process-wide cap on concurrent HTTP connections per endpoint, applied to
                    // service points created after this line. Without it the .NET Framework
                    // default for client applications is 2, which would queue parallel requests to
                    // one host.
                    System.Net.ServicePointManager.DefaultConnectionLimit = 50;

                    // The server-side flag is set first, and then SetEnableWebRTC decides the
                    // effective EnableWebRTC value from the local checks.
                    SeverEnableWebRTC = true;
                    SetEnableWebRTC();
                    // The level is chosen by whether a folder named "streaming" exists under
                    // Folder.DocumentFolderEx: present gives 0, absent gives 1. Creating or
                    // deleting that folder changes the level from the next start.
                    StreamingLogLevel = Directory.Exists(Path.Combine(Folder.DocumentFolderEx, @"streaming")) ? 0 : 1;
                }

                #region interval无效设为默认值
                ApplyDefaultInterval(true);
                ApplyDefaultVersion(@"2.0.2");
                #endregion

                // These setters write through to SettingCache, so each start stores microphone off
                // and speaker on before ApplyDefaultAudioSetting runs.
                DefaultMicrophoneEnable = false;
                DefaultSpeakerEnable = true;
                ApplyDefaultAudioSetting(false);

                // Assigns the auto-property, so the value is 5 from startup unless changed later
                // at runtime.
                MaxCorcurrentDeviceCount = 5;

                #region C
                EnableCastPay = false;
                #endregion

                #region 纪录分辨率和帧率

                // Copies the current USB Android resolution and frame rate, read through
                // SettingCache's getter methods, into SettingCache's AndroidResolution and
                // AndroidFrameRate properties.
                SettingCache.AndroidResolution = USBAndroidResolution;
                SettingCache.AndroidFrameRate = USBAndroidFPS;

                // DebugModeUrls is filled through the indexer, so repeated keys overwrite rather
                // than throw.
                DebugModeUrls["UrlTokenCast"] = "https://partner.api.castpartner.example/preview/remotecast/http2/token";
                DebugModeUrls["UrlNoCastDeviceCloudTips"] = "http://dev-www.remotedesk.example/public/howto/cast_no_device_solution.html";
                #endregion
            }
            catch (System.Exception ex)
            {
            }
        }

        /// <summary>
        /// EnableWebRTC becomes true only when all three hold: AirServerBizDaemon reports WebRTC
        /// support, no folder named "disablewebrtc" exists under Folder.DocumentFolderEx, and
        /// RepeatWebRTCTest is false. Creating that folder turns WebRTC off the next time this
        /// runs.
        /// </summary>
        public static void SetEnableWebRTC()
        {
            EnableWebRTC = RemoteSupport.AirServerBizDaemon.SupportWebRTC() && !Directory.Exists(Path.Combine(Folder.DocumentFolderEx, @"disablewebrtc")) && RemoteSupport.AirServerBizDaemon.RepeatWebRTCTest == false;
        }
        #endregion
        #region IDE开关
        public static bool IsBeta
        {
            get { return false; }
        }
        #endregion
        #region Neabour 开关
        /// <summary>
        /// Not cached; AirServerBizDaemon is asked again on every read.
        /// </summary>
        public static bool EnableNeabour
        {
            get
            {
                return RemoteSupport.AirServerBizDaemon.SupportNeabour() ;
            }
        }
        #endregion
        #region Survey 开关
        /// <summary>
        /// Memory-only auto-property, starting at 0 on each launch.
        /// </summary>
        public static int QuestionnaireSurveyCount
        {
            get; set;
        }
        #endregion
        #region Remote Support 开关
        public static bool IsUseIniSetting
        {
            get { return false; }
        }

        #endregion
        #region AirServer Setting Url
        /// <summary>
        /// Load-balancer address with an empty base. GetUrlPush appends its query string to
        /// whatever this returns.
        /// </summary>
        public static string UrlPushLB
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_push_lb");
            }
        }

        public static string UrlPostLB
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_post_lb");
            }
        }

        public static string UrDataLB
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_databack_lb");
            }
        }

        public static string UrlBitDataLB
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_bitdataback_lb");
            }
        }

        /// <summary>
        /// This property and the account URLs below call GetServerSetting on every read with a
        /// built-in base (m_strUrlAirPc, m_strUrlAccount or m_strUrlAuth) and a key. Nothing is
        /// cached in the properties themselves.
        /// </summary>
        public static string UrlLogin
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_login");
            }
        }

        public static string UrlUpdatePC
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_update_pc");
            }
        }

        public static string UrlGetUserInfo
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_get_userinfo");
            }
        }

        public static string UrlGetUploadAuth
        {
            get
            {
                return GetServerSetting(m_strUrlAuth, @"url_get_upload_auth");
            }
        }

        public static string UrlGetAvatarUploadAuth
        {
            get
            {
                return GetServerSetting(m_strUrlUploadToken, @"url_get_avatar_upload_auth");
            }
        }

        public static string UrlGetFeedbackUploadAuth
        {
            get
            {
                return GetServerSetting(m_strUrlPictureUploadToken, @"url_get_feedback_upload_auth");
            }
        }

        /// <summary>
        /// Passes an empty key, so the base m_strUrlAuth is the only address supplied to
        /// GetServerSetting.
        /// </summary>
        public static string UrlUpdateAvatar
        {
            get
            {
                return GetServerSetting(m_strUrlAuth, string.Empty);
            }
        }

        public static string UrlSendByEmail
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, string.Empty);
            }
        }

        public static string UrlResetPassword
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_reset_password");
            }
        }

        public static string UrlChangeDeviceCount
        {
            get
            {
                return GetServerSetting(m_strUrlAuth, @"url_change_device_count");
            }
        }

        public static string UrlResumePremium
        {
            get
            {
                return GetServerSetting(m_strUrlAuth, @"url_resume_premium");
            }
        }

        public static string UrlLoginLog
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_login_log");
            }
        }

        public static string UrlThirdPartyLogin
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_third_party_login");
            }
        }

        public static string UrlGetRegUser
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"get_reg_user");
            }
        }

        public static string UrlGetThirdPartyRegUser
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_get_third_party_reg_user");
            }
        }

        public static string UrlCaptcha
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_captcha");
            }
        }

        public static string UrlForgetPassword
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_forget_password");
            }
        }

        public static string UrlGooglePlay
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_airdroid_google_play");
            }
        }

        public static string UrlCalllog
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_calllog");
            }
        }

        public static string UrlPhonePhote
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_phone_photo");
            }
        }

        public static string UrlDeleteCalllog
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_delete_calllog");
            }
        }

        public static string UrlControlScreenshot
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_control_screenshot");
            }
        }

        public static string UrlHasRoot
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_has_root");
            }
        }

        public static string UrlDeblockingScreen
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_deblocking_screen");
            }
        }

        public static string UrlCheckVncServe
        {
            get { return GetServerSetting(m_strUrlAccount, @"url_check_vnc_serve"); }
        }

        public static string UrlGetVncWanUrl
        {
            get { return GetServerSetting(m_strUrlAccount, @"url_get_vnc_wan_url"); }
        }

        public static string UrlAppMsgStat
        {
            get
            {
                // The base is built by appending a script path to m_strUrlDataBack, so the
                // fallback points at a specific script rather than the servlet root.
                return GetServerSetting(m_strUrlDataBack + @"/app_msg_status.yaws", @"url_app_msg_stat");
            }
        }

        public static string UrlGetBetaRelation
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"get_beta_account_user");
            }
        }

        public static string UrlSystemNotify
        {
            get { return GetServerSetting(m_strUrlAirPc, @"url_system_notify"); }
        }

        public static string UrlSystemNotifyResp
        {
            get { return GetServerSetting(m_strUrlAirPc, @"url_sys_notify_response"); }
        }

        /// <summary>
        /// Comes from configuration with an empty base; no built-in value is supplied.
        /// </summary>
        public static string Salt
        {
            get { return GetServerSetting(string.Empty, @"salt_value"); }
        }

        public static bool UseTCP
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// The address of the push channel for the account, from the push balancer (url_push_lb);
        /// after the channel closed (intSocketCloseCount), its back-up address where it names one.
        /// Empty when the balancer could not be asked.
        /// </summary>
        public static string GetUrlPush(string acctID, out string strRet, AirServerRequestErrorArgs err, int intSocketCloseCount)
        {
            Dictionary<string, string> cookies = new Dictionary<string, string>();
            // cookies is a fresh empty dictionary passed by ref, so cookies from earlier calls are
            // never sent and any cookies returned here are discarded.
            JsonObject jo = AirHelper.GetData(UrlPushLB + "?uk=" + System.Web.HttpUtility.UrlEncode(acctID) + "&style=gopush&side=sub", ref cookies, null, out strRet, err);
            if (err.IsError)
                return string.Empty;
            // The backup address is considered only after at least one socket close. For example,
            // with intSocketCloseCount 2 and push_ws_sub_url_bak empty, the main push_ws_sub_url
            // is used instead.
            string strUrl = intSocketCloseCount > 0 ? jo.getString("push_ws_sub_url_bak") : null;
            // Falls back from backup to main address, and from a missing main address to
            // string.Empty, so callers never receive null.
            return string.IsNullOrEmpty(strUrl) ? jo.getString("push_ws_sub_url") ?? string.Empty : strUrl;
        }

        /// <summary>
        /// Get url for external push service. This function is derived on 2010/11/17 in order to get a specific external push service host address
        /// in China. The address is from Airdroid-server.Dll -> AirServer.Setting.xml with a data path of xml/PushUrl/Url.
        /// </summary>
        public static string UrlPush
        {
            // Lazy load: a null or empty field triggers LoadPushAndPostUrl, and the field is then
            // returned as it stands, which can still be empty if that load set nothing.
            get
            {
                if (string.IsNullOrEmpty(m_strUrlPush))
                    LoadPushAndPostUrl();
                return m_strUrlPush;
            }
            // Assigning null or an empty string makes the next read run LoadPushAndPostUrl again.
            set { m_strUrlPush = value; }
        }

        /// <summary>
        /// 得到外国PUSHURL(m_strUrlPushBack)的值
        /// </summary>
        public static string UrlPushBack
        {
            get
            {
                if (string.IsNullOrEmpty(m_strUrlPushBack))
                    LoadPushAndPostUrl();
                return m_strUrlPushBack;
            }
            set { m_strUrlPushBack = value; }
        }

        /// <summary>
        /// 清除PushUrl和网页的PostUrl,用于外网推送失败后重载URL
        /// </summary>
        public static void ClearPushAndPostUrl()
        {
        }

        public static string UrlPostBase
        {
            get
            {                
                // Same lazy pattern as UrlPush, backed by m_strUrlPostBase.
                if (string.IsNullOrEmpty(m_strUrlPostBase))
                    LoadPushAndPostUrl();
                return m_strUrlPostBase;
            }
            set { m_strUrlPostBase = value; }
        }

        /// <summary>
        /// Get url for web post service. This function is derived on 2010/11/17 in order to get a specific web post service host address
        /// in China. The address is from Airdroid-server.Dll -> AirServer.Setting.xml with a data path of xml/WebPost/Url.
        /// </summary>
        public static string UrlPost(string acctID, out string strRet, AirServerRequestErrorArgs err)
        {
            string strUrlPost = string.Empty;
            // A null or empty acctID takes the offline branch below, so no request is made without
            // an account.
            if (!string.IsNullOrEmpty(acctID))
            {
                string url = string.Empty;

                strRet = string.Empty;

                // Fallback address: m_strUrlDataBack with the script path appended, paired with
                // the url_post key, so configuration can replace it.
                string strDefaultUrlPost = GetServerSetting(m_strUrlDataBack + @"/bitdataback.yaws", @"url_post");

                //先取URL配置的外网地址
                strUrlPost = strDefaultUrlPost;
                // Collects error details during the request. It is copied into err only at the
                // end, so err stays untouched if an exception occurs before that point.
                AirServerRequestError requestErr = new AirServerRequestError(acctID);
                Exception ex = null;
                try
                {
                    // The same host is asked for its list of post servers.
                    url = strUrlPost + @"?action=get_url";
                    RemoteSupport.AirWebList weblst = new RemoteSupport.AirWebList();
                    weblst = RemoteSupport.AirWebList.Request(
                        url
                        , acctID
                        , @"GET"
                        , false
                        , out strRet
                        , requestErr);
                    // The reply is accepted only when it has at least one entry of type AirWeb
                    // with a non-null Url. An empty list or a null Url keeps the default and
                    // records ParseError, even though the request itself succeeded.
                    if (weblst is RemoteSupport.AirWebList && weblst.Count > 0 && weblst[0] is RemoteSupport.AirWeb && ((RemoteSupport.AirWeb)weblst[0]).Url != null)
                    {
                        //Use the first URL in list
                        strUrlPost = ((RemoteSupport.AirWeb)weblst[0]).Url;
                    }
                    else
                    {
                        strUrlPost = strDefaultUrlPost;
                        requestErr.Type = RemoteSupport.AirRequestErrorType.ParseError;
                    }
                }
                catch (WebException webEx)
                {
                    // Network failures keep the default address and are marked
                    // WebExceptionAndFromSN. The exception is kept both in requestErr and in the
                    // local ex, so it can be passed on to err.
                    ex = webEx;
                    requestErr.Exception = webEx;
                    requestErr.Type = RemoteSupport.AirRequestErrorType.WebExceptionAndFromSN;
                    strUrlPost = strDefaultUrlPost;
                }
                catch (Exception sysEx)
                {
                    // Any other exception is handled the same way but marked
                    // SystemExceptionAndFromSN. A WebException never reaches this catch because
                    // the more specific catch above runs first.
                    ex = sysEx;
                    requestErr.Exception = sysEx;
                    requestErr.Type = RemoteSupport.AirRequestErrorType.SystemExceptionAndFromSN;
                    strUrlPost = strDefaultUrlPost;
                }
                // err is optional here, unlike in GetUrlPush; with null the details are simply
                // dropped. Response receives the raw reply text, which is empty when the request
                // threw before setting it.
                if (err != null)
                {
                    err.Args = requestErr;
                    err.Exception = ex;
                    err.Response = strRet;
                }
            }
            else
            {
                // Offline path: same default address, strRet empty, and err cleared, so stale
                // details from an earlier call are not left in it.
                strUrlPost = GetServerSetting(m_strUrlDataBack + @"/bitdataback.yaws", @"url_post");
                strRet = string.Empty;
                if (err != null)
                {
                    err.Args = null;
                    err.Exception = null;
                    err.Response = strRet;
                }
            }

            return strUrlPost;
        }

        /// <summary>
        /// Get url for web post service. According to differen as use other version.Such as V7, it don't need GetUrl.Just return normal post url.
        /// </summary>
        public static string UrlPostNoPrivate(string acctID)
        {
            string strUrlPost = UrlPostBase;
            return strUrlPost;
        }

        /// <summary>
        /// This function is derived on 2010/11/18 to get the session value.
        /// </summary>
        private static void RequestSession(string acctID, out string strRet, AirServerRequestErrorArgs err)
        {
            strRet = string.Empty;
        }

        /// <summary>
        /// This function is derived on 2010/11/19-20 to get the session.
        /// </summary>
        public static string GetSession(string acctID, out string strRet, AirServerRequestErrorArgs err)
        {
            RequestSession(acctID, out strRet, err);
            return strRet;
        }
        #endregion
        /// <summary>
        /// 获取推送的url
        /// </summary>
        /// <param name="strUrlInServer"></param>
        /// <returns></returns>
        public static string GetZhushouPushUrl(string strUrlInServer)
        {
            string strRet = string.Empty;
            string url = string.Empty; // var for getting url.
            // Reading UrlPush may trigger LoadPushAndPostUrl, so the first call can do extra work.
            string strUrlPush = UrlPush; //先取URL配置的外网地址
            AirServerRequestError requestErr = new AirServerRequestError(string.Empty);
            try
            {
                // The configured push host is asked for the real push server with action=get_url.
                url = strUrlPush + @"?action=get_url";
                RemoteSupport.AirWebList weblst = new RemoteSupport.AirWebList();

                weblst = RemoteSupport.AirWebList.Request(
                   url
                   , string.Empty
                   , @"GET"
                   , false
                   , out strRet
                   , requestErr);

                // Same acceptance rule as UrlPost: a non-empty list whose first item is an AirWeb
                // with a non-null Url.
                if (weblst is RemoteSupport.AirWebList && weblst.Count > 0 && weblst[0] is RemoteSupport.AirWeb && ((RemoteSupport.AirWeb)weblst[0]).Url != null)
                {
                    strUrlPush = ((RemoteSupport.AirWeb)weblst[0]).Url;

                    string strMyString = strUrlInServer;

                    // Characters that Path.GetInvalidFileNameChars lists are stripped by splitting
                    // on them and joining the pieces. For example, "send:msg?" becomes "sendmsg".
                    // strUrlInServer must not be null, or Split throws and the catch below returns
                    // an address with an empty action.
                    strUrlPush = strUrlPush + @"?action=" + string.Concat(strMyString.Split(System.IO.Path.GetInvalidFileNameChars()));
                }
                else
                {
                    // Unusable reply: the configured host is kept and the action is left empty.
                    // strUrlInServer is not used on this path.
                    strUrlPush = strUrlPush + @"?action=";
                }
            }
            catch
            { strUrlPush = UrlPush + @"?action="; }
            // On any exception the URL was rebuilt from UrlPush, so a server-supplied host found
            // before the failure is discarded.
            return strUrlPush;
        }

        /// <summary>
        /// 获取推送反馈消息的URL
        /// </summary>
        /// <returns></returns>
        public static string UrlPushFeedback()
        {
            string strRet = string.Empty;
            string url = string.Empty;
            string strUrlPush = UrlPush;
            AirServerRequestError requestErr = new AirServerRequestError(string.Empty);
            try
            {
                url = strUrlPush + @"?action=get_url";
                RemoteSupport.AirWebList weblst = new RemoteSupport.AirWebList();
                weblst = RemoteSupport.AirWebList.Request(
                   url
                   , string.Empty
                   , @"GET"
                   , false
                   , out strRet
                   , requestErr);
                if (weblst is RemoteSupport.AirWebList && weblst.Count > 0 && weblst[0] is RemoteSupport.AirWeb && ((RemoteSupport.AirWeb)weblst[0]).Url != null)
                {
                    strUrlPush = ((RemoteSupport.AirWeb)weblst[0]).Url + @"?action=push_feedback";
                }
                else
                {
                    // Appends to strUrlPush, which still holds the original UrlPush value on this
                    // path.
                    strUrlPush += @"?action=push_feedback";
                }
            }
            catch { strUrlPush = UrlPush + @"?action=push_feedback"; }
            return strUrlPush;
        }

        #region 按需求服务器配置基础设置
        /// <summary>
        /// This and the other ?action= properties append a fixed action to UrlGetZhushowTokenBase()
        /// on every read. The base must not already carry a query string, or the result would
        /// contain two '?' characters.
        /// </summary>
        public static string UrlSaveChannel
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=save_channel";
            }
        }

        public static string UrlPushToDevice
        {
            get
            {
                return GetPushToDeviceBaseUrl();
            }
        }

        /// <summary>
        /// The stat base is read on each access, and the file name is appended with a leading
        /// slash, so the base should not end in '/'.
        /// </summary>
        public static string UrlAppIcon
        {
            get
            {
                return GetStatBaseUrl() + @"/app_icon.png";
            }
        }

        public static string UrlUnbindPC
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_unbind_pc");
            }
        }

        public static string UrlPCStat
        {
            get
            {
                return GetStatBaseUrl() + @"/pc_stat.yaws";
            }
        }

        public static string UrlLinkDeviceStat
        {
            get
            {
                return GetStatBaseUrl() + @"/pc_link_stat.yaws";
            }
        }

        public static string UrlOffLineMsg
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_offline_msg");
            }
        }

        /// <summary>
        /// Upload and download statistics share GetPushToDeviceBaseUrl() with UrlPushToDevice, and
        /// each adds its own script path.
        /// </summary>
        public static string UrlUploadStat
        {
            get
            {
                return GetPushToDeviceBaseUrl() + @"/upload_cloud_stat.yaws";
            }
        }

        public static string UrlDownloadStat
        {
            get
            {
                return GetPushToDeviceBaseUrl() + @"/download_cloud_stat.yaws";
            }
        }

        public static string UrlGetToken
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_get_token");
            }
        }

        public static string UrlAutoLoginWeb
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack + @"/external_login.yaws", @"url_auto_login_web");
            }
        }

        public static string UrlOpenUrl
        {
            get
            {
                // The fallback ends in "forward=", so callers append the target address, already
                // URL-encoded, directly after it. type=1 is part of the fixed fallback.
                return GetServerSetting(m_strUrlDataBack + @"/external_login.yaws?type=1&forward=", @"url_open_url");
            }
        }

        public static string UrlUpdateDevice
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_update_device");
            }
        }

        public static string UrlEula 
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_eula");
            }
        }

        public static string UrlPrivacyPolicy 
        {
            get
            {
                return GetServerSetting(string.Empty, @"url_privacy_policy");
            }
        }
        #endregion

        #region 按需求WEB上的跳转
        /// <summary>
        /// Not configurable by key here; it is computed by GetOfficialWebsiteUrl on each read.
        /// </summary>
        public static string UrlOfficialWebsite
        {
            get
            {
                return GetOfficialWebsiteUrl();
            }
        }

        public static string UrlWebCastWebSite
        {
            get
            {
                return GetWebCastBaseUrl() + @"/remotecast";
            }
        }

        public static string UrlSignUpWeb
        {
            get
            {
                return GetOfficialWebsiteUrl() + @"/air_free_signup.yaws";
            }
        }

        //获取投屏Url的地址
        public static string UrlCastUrl 
        { 
            // Only the AirDroidCast run type gets an address; every other run type gets an empty
            // string. The base and script name are joined with no separator, so GetCastBaseUrl's
            // result must end with '/'.
            get
            { 
                if (Folder.AppType == RunType.AirDroidCast) return GetCastBaseUrl() + @"connet_phone.yaws"; 
                else return string.Empty; 
            } 
        }
        #endregion

        #region 按需求文件云传输基础设置
        public static string UrlQiniu
        {
            get
            {
                return GetServerSetting(m_strUrlUploadToken, @"Url-Qiniu");
            }
        }

        public static string UrlCloudDownload
        {
            get
            {
                return GetServerSetting(m_strUrlCloudDownload, @"url_cloud_download");
            }
        }

        public static string UrlCloudResponse
        {
            get
            {
                return GetServerSetting(m_strUrlCloudResumeCallback, @"url_cloud_response");
            }
        }

        public static string UrlCloudResponseBatch
        {
            get
            {
                return GetServerSetting(m_strUrlFeedbackCallback, @"url_cloud_response_batch");
            }
        }

        #endregion

        #region 按需求账户操作基础设置
        public static string UrlCheckForUpdate
        {
            get
            {
                // CastSender and CastReceiver use a cast script wrapped by AppendCastParameter.
                // Other run types use the desktop version script. Both go through the same
                // url_check_update key.
                if (Folder.AppType == RunType.CastSender || Folder.AppType == RunType.CastReceiver)
                    return GetServerSetting(AppendCastParameter(GetWebServiceBaseUrl() + @"/connet_phone.yaws"), @"url_check_update");
                else
                    return GetServerSetting(GetWebServiceBaseUrl() + @"/desktop_version_v2.yaws", @"url_check_update");
            }
        }

        public static string UrlAutoLogin
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_autologin");
            }
        }

        public static string UrlGoPremium
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, @"url_gopremium");
            }
        }

        public static string UrlFreeReceive
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, @"url_freereceive");
            }
        }

        public static string UrlCastSummary
        {
            get
            {
                // Only CastReceiver reads the _channel key; every other run type reads
                // url_cast_summary.
                if (Folder.AppType == RunType.CastReceiver)
                    return GetServerSetting(m_strUrlDataBack, @"url_cast_summary_channel");
                else
                    return GetServerSetting(m_strUrlDataBack, @"url_cast_summary");
            }
        }

        public static string UrlCancelRecurrPay
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, @"cancel_recurr_pay");
            }
        }

        public static string UrlGetDataFlow
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, @"url_dataflow");
            }
        }

        public static string UrlManageAccount
        {
            get
            {
                return GetServerSetting(m_strUrlAirPc, @"url_manageaccount");
            }
        }

        public static string UrlGetQuota
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_dataquota");
            }
        }
        #endregion

        #region 按需求初始化推送开关和统计上传开关

        public static string UrlPushStat
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=push_action_stat";
            }
        }

        public static string UrlStartUpStat
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=startup_stat";
            }
        }

        public static string UrlSendPubKeyStat
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=send_pubkey_stat";
            }
        }

        public static string UrlSendPubKey
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=send_pubkey";
            }
        }

        public static string UrlFeedback
        {
            get
            {
                return GetServerSetting(m_strUrlFeedback, @"url_feedback");
            }
        }

        #endregion

        #region sourcenext
        public static string UrlSourcenext
        {
            get
            {
                // Uses the one-argument overload of GetServerSetting: only a base address with a
                // fixed type=5 query, and no key.
                return GetServerSetting(m_strUrlDataBack + @"/connet_phone.yaws?type=5");
            }
        }
        #endregion

        #region 账户迁移 2016.12.13
        public static string UrlGetWebSiteUrl
        {
            get { return GetServerSetting(m_strUrlDataBack, "url_get_website_url"); }
        }
        #endregion

        public static string UrlSNS
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_SNS_url");
            }
        }

        #region 获取特定设备（分享码）
        public static string UrlGetDeviceByShareCode
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_get_device_by_share_code");
            }
        }
        #endregion 获取特定设备（分享码）

        #region 免费试用相关（PC）
        public static string UrlApplyTrial
        {
            get
            {
                // CastSender reads the _Cast key; every other run type, including CastReceiver,
                // reads url_trial_apply.
                if (Folder.AppType == RunType.CastSender)
                    return GetServerSetting(m_strUrlAccount, @"url_trial_apply_Cast");
                else
                    return GetServerSetting(m_strUrlAccount, @"url_trial_apply");
            }
        }

        public static string UrlTrialStatus
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_trial_status");
            }
        }

        public static string UrlGetShareCode
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_share_code");
            }
        }
        #endregion 免费试用相关（PC）

        #region 免费试用和购买蓝牙
        public static string UrFreelBLETrial
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_bind_remote_support_app");
            }
        }

        public static string UrFreelBLESetting
        {
            get
            {
                // The two bluetooth setting pages differ only in their fixed type value and key.
                // The base is m_strUrlDataBack with connet_phone.yaws appended.
                return GetServerSetting(m_strUrlDataBack + "/connet_phone.yaws?type=3", "url_bind_remote_support_tip");
            }
        }

        public static string UrlBuyBLETip
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_bind_remote_support_purchase_tip");
            }
        }

        public static string UrlBuyBLESetting
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack + "/connet_phone.yaws?type=7", "url_bind_remote_support_purchase_setting");
            }
        }
        #endregion

        #region 按需求统计上传开关
        public static string UrlClientLoginStat
        {
            get
            {
                return UrlGetZhushowTokenBase() + @"?action=client_login_stat";
            }
        }

        public static string UrlFileManagementDownload
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_file_management_download");
            }
        }

        public static string UrlFileManagementUpload
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_file_management_upload");
            }
        }

        public static string UrlScreenShot
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, "url_remote_control_screenshot");
            }
        }

        public static string UrlCameraStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_remote_camera_use");
            }
        }

        public static string UrlAirMirrorStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_remote_airmirror_use");
            }
        }

        public static string UrlUpgradeStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_remote_clinet_update");
            }
        }

        public static string UrlUSBStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_remote_usb_use");
            }
        }

        public static string UrlBizNodeUse
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_remote_biz_node");
            }
        }

        /// <summary>
        /// Unlike its neighbours, this uses m_strUrlDownloadResource as the base instead of
        /// m_strUrlDataBack.
        /// </summary>
        public static string UrlBizExitAirMirror
        {
            get
            {
                return GetServerSetting(m_strUrlDownloadResource, "url_biz_exit_airmirror");
            }
        }

        public static string UrlStreamingLog
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_cast_streaming_log");
            }
        }

        public static string UrlControlLog
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_cast_control_log");
            }
        }

        public static string UrlRemoteUseLog
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack, "url_cast_remote_use_log");
            }
        }

        #endregion

        #region Favourite
        public static string UrlGetFavourite
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, "url_get_fav");
            }
        }

        public static string UrlUpdateFavourite
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, "url_update_fav");
            }
        }
        #endregion Favourite

        #region AirMirror转发中接口
        public static string AirMirrorForwardState
        {
            get { return GetServerSetting(m_strUrlAirPc, "url_airmirror_forward_state"); ; }
        }

        #endregion

        #region 刷新用户信息接口
        public static string RefreshUserInfo
        {
            get { return GetServerSetting(m_strUrlAccount, "url_refresh_user_info"); ; }
        }
        #endregion


        #region 按需求WEB上的跳转

        /// <summary>
        /// H5游戏页面
        /// </summary>
        /// <param name="strPartnerID"></param>
        /// <returns></returns>
        public static string UrlH5Game(string strPartnerID, string strToken)
        {
            // The partner id "11_920" is compared exactly (ordinal, case-sensitive) and gets a URL
            // with no token. Any other id gets &token= appended. Neither value is URL-encoded, so
            // both must already be query-safe.
            if (strPartnerID == "11_920")
            {
                // trial only
                return GetOfficialWebsiteUrl() + @"/remotecast/start.html?partnerID=" + strPartnerID;
            }
            else
            {
                // paid only
                return GetOfficialWebsiteUrl() + @"/remotecast/start.html?partnerID=" + strPartnerID + @"&token=" + strToken;
            }

        }

        /// <summary>
        /// 获取帮助中心的URL
        /// </summary>
        public static string UrlHelp
        {
            get
            {  
                return GetOfficialWebsiteUrl() + @"/air_help/android_index.yaws";
            }
        }

        /// <summary>
        /// 解绑DeviceID页面
        /// </summary>
        /// <param name="strReq"></param>
        /// <returns></returns>
        public static string UrlUnbindWeb(string strReq)
        {
            // "?type=" is appended after lookup, so even a configured URL gets it. The configured
            // value must not already contain a query string, and strReq is not encoded.
            return GetServerSetting(m_strUrlDataBack, "url_unbind_web") + "?type=" + strReq;
        }

        /// <summary>
        /// 获取主页面URL
        /// </summary>
        public static string UrlHomePage(string strLang, string strReq, string strIsLogin)
        {
            // The parameters are joined in a fixed order without encoding. For example, lang "en",
            // req "2" and login "1" give ...?lang=en&type=2&login=1.
            return GetServerSetting(m_strUrlDataBack + @"/connet_phone.yaws", "url_homepage") + @"?lang=" + strLang + "&type=" + strReq + "&login=" + strIsLogin;
        }

        /// <summary>
        /// 失联修复页
        /// </summary>
        public static string UrlSOS(string strLang, string strReq)
        {
            // Shares the url_homepage key with UrlHomePage and UrlUSB but uses a fixed type=1.
            // UrlUSB uses type=5, and both use format instead of login.
            return GetServerSetting(m_strUrlDataBack + @"/connet_phone.yaws", "url_homepage") + @"?type=1&lang=" + strLang + "&format=" + strReq;
        }

        /// <summary>
        /// USB连接提示
        /// </summary>
        public static string UrlUSB(string strLang, string strReq)
        {
            return GetServerSetting(m_strUrlDataBack + @"/connet_phone.yaws", "url_homepage") + @"?type=5&lang=" + strLang + "&format=" + strReq;
        }

        public static string UrlRemoteSupportCloudFileAuth
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_remote_support_cloud_file_response");
            }
        }

        public static string UrlAdvertisement
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, @"url_adver");
            }
        }

        public static string UrlSetDeviceName
        {
            get
            {
                // The base comes from GetDeviceNameBaseUrl() on each read, and the device_name key
                // is passed to GetServerSetting with it.
                return GetServerSetting(GetDeviceNameBaseUrl(), @"device_name");
            }
        }

        public static string UrlConfigGet
        {
            get
            {
                return GetServerSetting(GetAccountServiceBaseUrl(), @"config_get");
            }
        }

        public static string UrlDownloadCast
        {
            get
            {
                // Only CastReceiver differs. CastSender and every other run type use the
                // url_download_cast key with the same base.
                if (Folder.AppType == RunType.CastSender)
                {
                    return GetServerSetting(GetDownloadCastBaseUrl(), @"url_download_cast");
                }
                else if (Folder.AppType == RunType.CastReceiver)
                {
                    return GetServerSetting(GetDownloadCastBaseUrl(), @"url_download_cast_receiver");
                }
                else
                {
                    return GetServerSetting(GetDownloadCastBaseUrl(), @"url_download_cast");
                }
            }
        }

        public static string UrlPrivilege
        {
            get
            {
                // The fallback is a JSON file under the privilege base rather than a script.
                return GetServerSetting(GetPrivilegeBaseUrl() + @"/privilege.json", @"url_privilege_setting");
            }
        }

        public static string UrlPostActionData
        {
            get
            {
                return GetServerSetting(GetWebServiceBaseUrl() + @"/private_data_collect.yaws", @"url_post_action_data");
            }
        }

        public static string UrlErrorCollection
        {
            get
            {
                return GetServerSetting(GetWebServiceBaseUrl() + @"/error_collection.yaws", @"url_error_collection");
            }
        }

        public static string UrlPhoneOpStat
        {
            get
            {
                return GetServerSetting("https://api.remotedesk.example/2.0/log", @"url_phone_op_stat");
            }
        }

        public static string UrlGetPCConfig
        {
            get
            {
                return GetServerSetting(GetPCConfigBaseUrl(), @"url_get_pc_config");
            }
        }

        public static string UrlGetUrlVerifyAccount
        {
            get
            {
                return GetServerSetting(GetWebServiceBaseUrl() + @"/server_account_check.yaws", @"url_verify_account");
            }
        }

        public static string UrlGetFindDevice
        {
            get
            {
                return GetServerSetting(GetWebServiceBaseUrl() + @"/find_device.yaws", @"url_find_device");
            }
        }

        public static string UrlFriend
        {
            get
            {
                return GetServerSetting(GetWebServiceBaseUrl() + @"/friend.yaws", @"url_friend");
            }
        }

        public static string UrlPushCollect
        {
            get
            {
                return GetServerSetting(m_strUrlPushCollect, @"url_push_collect");
            }
        }

        public static string UrlPCLog
        {
            get
            {
                return GetServerSetting(m_strUrlPCLog, @"url_pc_log");
            }
        }

        #region AirDroid
        public static string UrlAndroidGooglePlay
        {
            get
            {                
                return GetServerSetting(GetAndroidDownloadBaseUrl(), @"url_android_download ");
            }
        }

        public static string UrlAndroidDownload
        {
            get
            {
                return GetServerSetting(m_strUrlStatUs + @"/download.yaws?act=416&fm=1", @"url_android_download ");
            }
        }

        public static string UrlAndroidGooglePlayBeta
        {
            get
            {
                return GetServerSetting(m_strUrlStatUs + @"/download.yaws?act=6&fm=1", @"url_android_download ");
            }
        }

        public static string UrlAndroidDownloadBeta
        {
            get
            {
                return GetServerSetting(m_strUrlStatUs + @"/download.yaws?act=7&fm=1", @"url_android_download ");
            }
        }

        public static string UrlPCDownloadBeta
        {
            get
            {
                return GetServerSetting(m_strUrlStatUs + @"/download.yaws?act=117&fm=1", @"url_pc_donwload_beta");
            }
        }

        #endregion AirDroid

        public static string UrlBindingDeviceGuidance
        {
            get { return GetServerSetting(m_strUrlStatUs + @"/remote_supp.yaws?act=choose_device&fm=1", @"url_binding_device_guidance"); }
        }

        public static string UrlS3MultplePartInit
        {
            get
            {
                // This upload property and the three after it pick a path by run type: CastSender
                // uses /remote_cast_upload/ and every other type uses /remote_support_upload/. All
                // are under m_strUrlDownloadResource, with a separate key for each step.
                if (Folder.AppType == RunType.CastSender)
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_cast_upload/", @"url_s3_mulpart_init");
                else
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_support_upload/", @"url_s3_mulpart_init");
            }
        }

        public static string UrlS3MultplePartComplete
        {
            get
            {
                if (Folder.AppType == RunType.CastSender)
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_cast_upload/", @"url_s3_mulpart_complete");
                else
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_support_upload/", @"url_s3_mulpart_complete");
            }
        }

        public static string UrlS3Authorization
        {
            get
            {
                if (Folder.AppType == RunType.CastSender)
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_cast_upload/", @"url_s3_upload_authorization");
                else
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_support_upload/", @"url_s3_upload_authorization");
            }
        }

        public static string UrlS3Abort
        {
            get
            {
                if (Folder.AppType == RunType.CastSender)
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_cast_upload/", @"url_s3_upload_abort");
                else
                    return GetServerSetting(m_strUrlDownloadResource + @"/remote_support_upload/", @"url_s3_upload_abort");
            }
        }

        public static string UrlS3FeedbackMultplePartComplete
        {
            get
            {
                // Feedback uploads use the fixed /remote_feedback_upload/ path whatever the run
                // type.
                return GetServerSetting(m_strUrlDownloadResource + @"/remote_feedback_upload/", @"url_s3_feedback_mulpart_complete");
            }
        }

        public static string UrlS3RemoteSupportPartComplete
        {
            get
            {
                return GetServerSetting(m_strUrlDownloadResource + @"/sendlogs/", @"url_s3_remace_support_complete");
            }
        }

        public static string UrlS3FeedbackAuthorization
        {
            get
            {
                return GetServerSetting(m_strUrlDownloadResource + @"/remote_feedback_upload/", @"url_s3_feedback_authorization");
            }
        }

        public static string UrlS3FeedbackAbort
        {
            get
            {
                return GetServerSetting(m_strUrlDownloadResource + @"/remote_feedback_upload/", @"url_s3_feedback_abort");
            }
        }

        public static string BindFeedback
        {
            get
            {
                return GetServerSetting(m_strUrlWssMsg, @"url_bind_feedback");
            }
        }

        public static string UrlPCFeedback
        {
            get
            {
                return GetServerSetting(m_strUrlUpgrade, @"url_pc_feedback_to_en");
            }
        }

        public static string UrlDiscussionForum
        {
            get
            {
                return GetServerSetting(GetDiscussionBaseUrl(), @"url_discussion_forum");
            }
        }

        public static string UrlDiscussionQQ
        {
            get
            {
                return GetServerSetting(GetDiscussionBaseUrl(), @"url_discussion_qq");
            }
        }

        public static string UrlStartBonjourGuide
        {
            get
            {
                return GetServerSetting(GetDiscussionBaseUrl(), @"url_start_bonjour_guide");
            }
        }
        #endregion

        #region 好友备注
        public static string UrlFriendRemark
        {
            get
            {
                return GetServerSetting(GetAccountServiceBaseUrl(), @"UrlFriendRemark");
            }
        }
        #endregion

        #region 修改昵称
        public static string UrlChangeNickname
        {
            get
            {
                // Built by BuildChangeNicknameUrl instead of GetServerSetting, so no configuration
                // key is involved in this property.
                return BuildChangeNicknameUrl(GetAccountServiceBaseUrl());
            }
        }
        #endregion

        #region 获取头像地址
        public static string UrlGetAvatar
        {
            get
            {
                return BuildAvatarUrl(GetAvatarBaseUrl());
            }
        }
        #endregion

        #region AirDroid团队信息功能
        public static string UrlSaveAirDroidTeamMsg
        {
            get
            {
                return GetServerSetting(GetTeamMsgBaseUrl(), @"UrlSaveAirDroidTeamMsg");
            }
        }
        #endregion

        #region Web包升级的地址
        public static string UrlUpgradeWebPackage
        {
            get
            {
                return GetServerSetting(GetAccountServiceBaseUrl(), @"UrlUpgradeWebPackage");
            }
        }
        #endregion

        #region 分享到开发者社区Facebook
        public static string UrlShareToFacebook
        {
            get
            {
                // The share host is chosen first and then passed to GetShareBaseUrl, and /upload/
                // is appended with both slashes. The same pattern is used for the two share
                // properties below.
                return GetShareBaseUrl(GetFacebookShareHost()) + @"/upload/";
            }
        }
        #endregion

        #region 分享到开发者社区G+
        public static string UrlShareToGoogle
        {
            get
            {
                return GetShareBaseUrl(GetGoogleShareHost()) + @"/upload/";
            }
        }
        #endregion

        #region 分享到开发者社区Twitter
        public static string UrlShareToTwitter
        {
            get
            {
                return GetShareBaseUrl(GetTwitterShareHost()) + @"/upload/";
            }
        }
        #endregion

        #region 下载驱动
        public static string UrlDownloadDriverByFileName
        {
            get
            {
                // The result ends with '?', so callers append name=value pairs directly without
                // adding their own separator.
                return GetSiteRoot(GetAccountServiceBaseUrl()) + @"/phone/download_vendor_driver.yaws?";
            }
        }

        public static string UrlDownloadVendor
        {
            get
            {
                return GetServerSetting(m_strUrlStat + @"/remote_supp_vendorjump.yaws?act=8&fm=2", @"UrlDownloadVendor");
            }
        }

        public static string UrlDownloadDriverByManu
        {
            get
            {
                // The lookup key is spelled UrlDownladDriverByManu, which differs from the
                // property name. Configuration entries must use the key's spelling to override
                // this address.
                return GetServerSetting(m_strUrlStat + @"/remote_supp_adbconfig.yaws?act=7&fm=2", @"UrlDownladDriverByManu");
            }
        }


        #endregion

        #region AirIME & AirCloud 统计、跳转
        public static string UrlAirCloudStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack + @"/remote_aircloud_stats.yaws", @"UrlAirCloudStat");
            }
        }

        public static string UrlAirIMEStat
        {
            get
            {
                return GetServerSetting(m_strUrlDataBack + @"/remote_airime_stats.yaws", @"UrlAirIMEStat");
            }
        }
        #endregion

        public static string UrlRefreshJwtToken
        {
            get
            {
                // The fallback carries its action in the query, so a configured replacement must
                // carry an equivalent action itself.
                return GetServerSetting(m_strUrlAirPc + @"?action=refresh_jwt", @"url_refresh_jwt_token");
            }
        }

        #region Web端
        public static string URLConfig
        {
            get
            {
                // Fixed path under the web API base, with no configuration key.
                return (GetWebApiBaseUrl() + @"/biz/v1/client_configs");
            }
        }

        public static string URLTurnServer
        {
            get
            {
                return (GetWebApiBaseUrl() + @"/biz/v1/turn_info");
            }
        }
        #endregion

        #region 引导页地址
        public static string UrlConnectFailureGuide
        {
            // These guide properties return their fields directly and do not call
            // GetServerSetting.
            get { return m_strUrlConnectFailureGuide; }
        }

        public static string UrlNearbyGuide
        {
            get { return m_strUrlNearbyGuide; }
        }

        public static string UrlUSBGuide
        {
            get { return m_strUrlUSBGuide; }
        }

        public static string UrlBlueToothGuide
        {
            get { return m_strUrlBlueToothGuide; }
        }

        public static string UrlKnockoutGuide
        {
            get { return m_strUrlKnockoutGuide; }
        }

        public static string UrlPermissionGuide
        {
            get { return m_strUrlPermissionGuide; }
        }

        public static string UrlNoRootGuide
        {
            get { return m_strUrlNoRootGuide; }
        }
        #endregion


        #region 普通开关设置
        public static bool EnableSessionToken
        {
            get { return true; }
        }

        #region C
        public static int MaxCloudFileSize
        {
            get
            {
                // 1024³ = 1,073,741,824 bytes, which fits in int (maximum 2,147,483,647); doubling
                // it in int arithmetic would overflow.
                return 1024 * 1024 * 1024;
            }
        }

        public static int MaxCorcurrentDeviceCount { get; set; }

        public static bool EnableCastPay
        {
            get; set;
        }

        public static int MaxFreeFileSize
        {
            get
            {
                // 50 × 1,048,576 = 52,428,800 bytes.
                return 50 * 1024 * 1024;
            }
        }

        public static int MaxCloudSaveDayCount
        {
            get
            {
                return 30;
            }
        }

        #region AppType
        /// <summary>
        /// Maps the run type to a fixed tag: CastSender, CastReceiver, and a shared tag for every
        /// other run type.
        /// </summary>
        public static string AppType
        {
            get
            {
                if (Folder.AppType == RunType.CastSender)
                {
                    return "@android_m_cast";
                }
                else if (Folder.AppType == RunType.CastReceiver)
                {
                    return "@android_m_cast_receiver";
                }
                else
                {
                    return "@android_m_tong";
                }
            }
        }

        #endregion

        /// <summary>
        /// 关闭配对时不弹出提示
        /// </summary>
        public static bool DisconnectNoHint 
        {
            get
            {
                return false;
            }
            set
            {
            }
        }

        /// <summary>
        /// 获取新设备时不弹出提示
        /// </summary>
        public static bool GetTrialNoHint
        {
            get
            {
                return false;
            }
            set
            {
            }
        }

        #endregion

        #region PC升级的操作
        #region 升级版本设置
        /// <summary>
        /// 升级AirDroid版本到原生AirIME最小版本
        /// </summary>
        public static int SupportAirIMEMinAirDroid
        {
            get { return 0; }
        }

        /// <summary>
        /// Support WebRTC and biz daemon min version
        /// </summary>
        public static int SupportWebRTCBizDaemon
        {
            get
            {
                return 0;
            }
        }

        /// <summary>
        /// Support WebRTC and biz daemon min version for Android SDK lower than 5.0
        /// </summary>
        public static int SupportVDSCameraWebRTCBizDaemon
        {
            get
            {
                return 0x26;
            }
        }


        /// <summary>
        /// 升级AirDroid版本到可以使用AirCloud的最小版本
        /// </summary>
        public static int SupportAirCloudMinAirDroid
        {
            get { return 0; }
        }

        /// <summary>
        /// 升级AirDroid版本到支持发送剪切板时发送MD5的最小版本
        /// </summary>
        public static int SupportClipMD5MinAirdroid
        {
            get { return 0; }
        }

        /// <summary>
        /// 升级AirDroid版本到可以支持Push续传的最小Size
        /// </summary>
        public static int SupportResumeDownloadMinSize
        {
            get
            {
                return 0;
            }
        }
        #endregion

        #region 双指切换屏幕和苹果双指关闭的开关
        /// <summary>
        /// 投屏使用云端小助手的关闭方式
        /// </summary>
        public static int AirMirrorCloseType { get; set; }

        /// <summary>
        /// 苹果的投屏弹框关闭方式参数
        /// </summary>
        public static int USBiOSResolution
        {
            get
            {
                // Negative stored values are clamped to 0. For example, a stored -1 reads as 0.
                // The setter stores the value unclamped.
                return Math.Max(SettingCache.USBiOSResolution, 0);
            }
            set
            {
                SettingCache.USBiOSResolution = value;
            }
        }

        /// <summary>
        /// 苹果的投屏弹框关闭方式参数
        /// </summary>
        public static int USBiOSFPS
        {
            get
            {
                return Math.Max(SettingCache.USBiOSFPS, 0);
            }
            set
            {
                SettingCache.USBiOSFPS = value;
            }
        }

        /// <summary>
        /// 安卓的投屏弹框关闭方式参数
        /// </summary>
        public static int USBAndroidResolution
        {
            get
            {
                // Unlike the iOS pair, this goes through SettingCache get/set methods with no
                // clamping. The static constructor copies this value into
                // SettingCache.AndroidResolution at start.
                return SettingCache.GetUSBAndroidResolution();               
            }
            set
            {
                SettingCache.SetUSBAndroidResolution(value);
            }
        }

        /// <summary>
        /// 安卓的投屏弹框关闭方式参数
        /// </summary>
        public static int USBAndroidFPS
        {
            get
            {
                return SettingCache.GetUSBAndroidFPS();
            }
            set
            {
                SettingCache.SetUSBAndroidFPS(value);
            }
        }

        /// <summary>
        /// 是否自动连接USB
        /// </summary>
        public static bool IsAutoConnectUSB
        {
            get
            {
                return false;
            }
            set
            {
                 
            }
        }
        #endregion
        #region 升级设备EVFMin
        /// <summary>
        /// 显示任务列表的最小版本
        /// </summary>
        /// <returns></returns>
        public static int SupportTaskListMinAirDroid { get { return 0; } }

        /// <summary>
        /// 频道测试返回的服务器是否与登录返回的服务器一致
        /// </summary>
        public static bool ChannelTestLoginResult
        {
            set { m_blnChannelTestLoginResult = value; }
        }

        /// <summary>
        /// VNC支持的最低版本
        /// </summary>
        public static int VNCNewConnectMinVersions
        {
            get { return 50; }
        }

        public static int VNCWebSocketMinVersions
        {
            get { return 0; }
        }

        /// <summary>
        /// 处理短信超时的次数
        /// </summary>
        public static int SMSSearchOvertimeCount { get; set; }

        /// <summary>
        /// 支持免弹框升级投屏的phone版本
        /// </summary>
        public static int VNCNoAskSupportAirMirror
        {
            get {
                return 0;
            }
        }


        /// <summary>
        /// 新控制方式的切用phone版本
        /// </summary>
        public static int VNCNewControlAirDroidVersion
        {
            get { return 0; }
        }

        #endregion

        #region 当前协议支持AirDroid
        public static int AirDroidNewEncryVersionNumber
        {
            get
            {
                return 0;
            }
        }

        public static int AirDroidV4VersionNumber
        {
            get
            {
                return 0;
            }
        }

        public static int AirDroidWssVersionNumber
        {
            get
            {
                return 0;
            }
        }

        public static int AirDroidAbsolutePathADBVersionNumber
        {
            get
            {
                return 0;
            }
        }

        public static int AirDroidSupportWebRTCVersionNumber
        {
            get
            {
                return 0;
            }
        }

        public static int SupportRequestEncryptAirDroidVersion
        {
            get
            {
                return 0;
            }
        }

        #endregion

        #region 当phone更新时服务器做相应处理的开关
        public static string VNCMinAndroidVersion
        {
            get
            {
                return "2.0";
            }
        }

        public static string AndroidKitKat
        {
            get { return @"19"; }
        }

        public static string AndroidN
        {
            get { return "24"; }
        }

        public static string AndroidO
        {
            get { return "35"; }
        }

        public static string Android10
        {
            get { return "49"; }
        }

        /// <summary>
        /// 当超过5.9时，开始启动摄像头功能
        /// </summary>
        public static int EnableCameraAirDroidVersion { get { return 0; } }

        /// <summary>
        /// 4.0.6.2执行投屏不会确认设备ID
        /// </summary>
        public static int EnableStartAirMirrorWithoutDeviceIDDroidVersion { get { return 0; } }

        /// <summary>
        /// 5.7.7开始支持发送相同文件时强行覆盖
        /// </summary>
        public static int EnableFileOverwriteAirDroidVersion { get { return 0; } }

        /// <summary>
        /// 5.7.7开始支持触屏
        /// </summary>
        public static int EnableRotationAirDroidVersion { get { return 0; } }
        #endregion

        #region 配置vnc websocket 需求7相关

        public static string VNCMinWebSocketAndroidVersion
        {
            get { return @"7.9.2.1"; }
        }
        #endregion

        #region 配置VNC不支持adb版本
        public static string VNCMaxAndroidVersion
        {
            get { return @"1.1.4.0"; }
        }
        #endregion

        #region 配置限制编辑小黑屋时升级的phone和device版本

        public static int EnableEditBlackListonDevice
        {
            get { return 0; }
        }



        public static int EnableEditBlackListonDevice4X
        {
            get { return 0; }
        }


        #endregion
        #region 是否使用最新设参数进行连接
        public static bool Tastrict50 { get; set; }
        #endregion



        #region 升phone版本
        public static string UpdateAirDroidVersion
        {
            get { return @"2.6.2"; }
        }

        public static string ClearUnreadSMSAnDroidVersion
        {
            get { return @"2.6.2"; }
        }

        public static string ClearNotifyAnDroidVersion
        {
            get { return @"2.6.2"; }
        }

        public static string EnableNotificationAndroidSDKVersion
        {
            get { return @"5.3"; }
        }

        public static int AirDroid4251
        {
            get { return 0; }
        }

        public static int AirDroid4245
        {
            get { return 0; }
        }
        #endregion
        #endregion

        #region 可记算属性

        /// <summary>
        /// Per-user value stored in SettingCache under the given user id. SetLatestPushMid writes
        /// the same slot.
        /// </summary>
        public static long GetLatestPushMid(string strUserID)
        {
            return SettingCache.GetLatestPushMid(strUserID);
        }
        public static void SetLatestPushMid(string strUserID, long value)
        {
            SettingCache.SetLatestPushMid(strUserID, value);
        }

        public static bool IsFirstRunAirDroid
        {
            get; set;
        }

        public static List<string> LatestCrashTimeStampSeconds
        {
            get
            {
                return SettingCache.GetLatestCrashTimeStamps();
            }
            set
            {
                // Failures while storing the timestamps are swallowed, so a failed write leaves
                // the previous list in place. The getter has no such guard.
                try
                {
                    SettingCache.SetLatestCrashTimeStamps(value);
                }
                catch (Exception ex)
                {

                }
            }
        }

        public static void SetLatestContactUpdatedTime(string strDeviceID, long lngUpdateTime)
        {
            SettingCache.SetLatestContactUpdatedTime(strDeviceID, lngUpdateTime);
        }

        public static long GetLatestContactUpdatedTime(string strDeviceID)
        {
            return SettingCache.GetLatestContactUpdatedTime(strDeviceID);
        }


        /// <summary>
        /// Passes the current StartAirdroid value, so a server setting that disables it also turns
        /// the autorun entry off here.
        /// </summary>
        public static void RefreshStartAirDroid()
        {
            WScript.RefreshAutoRun(AutoRunAppPath, StartAirdroid);
        }

        public static bool StartAirdroid
        {
            get
            {
                // A configured disable_start_airdroid of exactly "1" forces false, whatever the
                // autorun entry says. Any other value, including empty, falls through to the
                // autorun check.
                if (GetServerSetting(string.Empty, @"disable_start_airdroid") == @"1")
                    return false;

                return WScript.IsAutoRun(nameof(StartAirdroid));
            }
            set
            {
                // Writes the autorun entry using AutoRunRegistryPath even while the server switch
                // is on, in which case the getter still reports false.
                WScript.SetAutoRun(AutoRunRegistryPath, value, nameof(StartAirdroid));
            }
        }

        public static string GetAutoRunSetting()
        {
            // Reads the named value under the per-user Windows Run key path through WScript.
            return WScript.ReadRegistryValue(@"Software\Microsoft\Windows\CurrentVersion\Run", @"AirDroidTeamViewer/TeamViewer");
        }

        public static string ReceiveFileFolder
        {
            get
            {
                // When nothing is stored, the default is a Download subfolder of
                // Folder.AirDroidExcuteFilesFolderEx.
                return LoadValue(@"MyReceiveFileFolder", Path.Combine(Folder.AirDroidExcuteFilesFolderEx, @"Download"));
            }
            set { SaveValue(@"MyReceiveFileFolder", value); }
        }

        public static string TranscribeFolder
        {
            get
            {
                return LoadTranscribeFolder(Folder.AirDroidExcuteFilesFolderEx);
            }
            set
            {
                try
                {
                    // The in-memory field is updated before encrypting. If encryption or saving
                    // then throws, the field holds the new folder but storage keeps the old one,
                    // and the exception is swallowed.
                    m_strTranscribeFolder = NormalizeFolder(value, Folder.AirDroidExcuteFilesFolderEx);
                    StringCrypt crypt = new StringCrypt(GetFolderCryptKey());
                    string strTranscribeFolder = crypt.Encrypt(m_strTranscribeFolder);
                    // Saved encrypted with GetFolderCryptKey(), in Base64X slot 88.
                    Base64X.Save(strTranscribeFolder, 88);
                }
                catch (System.Exception ex)
                {

                }
            }
        }

        public static string ScreenShotFolder
        {
            get
            {
                return SettingCache.GetScreenShotFolder();
            }
            set
            {
                SettingCache.SetScreenShotFolder(value);
            }
        }

        public static string BackupFolder
        {
            get
            {
                // Unlike TranscribeFolder, this value is stored in Base64X slot 96 without
                // encryption.
                return Base64X.Load(96);
            }
            set
            {
                Base64X.Save(value, 96);
            }
        }

        public static string GetAirCloudBackupPath(AirDevice dev)
        {
            // The per-device key comes from dev.GetAirCloudBackupPathKey(), so dev must not be
            // null.
            return SettingCache.GetAirCloudBackupPath(dev.GetAirCloudBackupPathKey());
        }

        public static void SetAirCloudBackupPath(AirDevice dev, string strPath)
        {
            SettingCache.SetAirCloudBackupPath(dev.GetAirCloudBackupPathKey(), strPath);
        }

        public static string Language
        {
            get
            {
                return LoadLanguage();
            }
            set
            {
                SaveLanguage(value);
            }
        }

        public static string DeviceName
        {
            get
            {
                // ParseValue is given Environment.MachineName as its fallback when SettingCache
                // has no stored device name.
                return ParseValue(SettingCache.GetDeviceName(), Environment.MachineName);
            }
            set
            {
                SettingCache.SetDeviceName(value);
            }
        }

        public static string HeartBeatKey
        {
            get { return SettingCache.GetHeartBeatKey(); }
        }

        public static bool IsSilentMode
        {
            get
            {
                // Stored with bool.ToString(), so the text is "True" or "False", and ParseValue is
                // given false as its fallback. Save failures in the setter are swallowed, so the
                // stored value may not change.
                return ParseValue(LoadValue(nameof(IsSilentMode)), false);
            }
            set
            {
                try
                {
                    SaveValue(nameof(IsSilentMode), value.ToString());
                }
                catch (Exception ex)
                {
                }
            }
        }

        public static bool IsFullScreenSilentMode
        {
            get
            {
                return ParseValue(LoadValue(nameof(IsFullScreenSilentMode)), false);
            }
            set
            {
                try
                {
                    SaveValue(nameof(IsFullScreenSilentMode), value.ToString());
                }
                catch (Exception ex)
                {
                }
            }
        }

        public static bool IsAirPlayAutoRun
        {
            get
            {
                // ParseValue is given true as its fallback here, as it is for ClickNotifyOpenVNC
                // and NoShowSMSContent.
                return ParseValue(LoadValue(nameof(IsAirPlayAutoRun)), true);
            }
            set
            {
                SaveValue(nameof(IsAirPlayAutoRun), value.ToString());
            }
        }

        public static AirPlayStatus AirPlayState
        {
            // Memory only; unlike the persisted flags around it, this resets to Off on each
            // launch.
            get { return m_AirPlayState; }
            set { m_AirPlayState = value; }
        }

        public static bool ClickNotifyOpenVNC
        {
            get
            {
                return ParseValue(LoadValue(nameof(ClickNotifyOpenVNC)), true);
            }
            set
            {
                SaveValue(nameof(ClickNotifyOpenVNC), value.ToString());
            }
        }

        public static bool NoShowSMSContent
        {
            get
            {
                return ParseValue(LoadValue(nameof(NoShowSMSContent)), true);
            }
            set
            {
                SaveValue(nameof(NoShowSMSContent), value.ToString());
            }
        }

        public static bool AutoCloseSMSNotify
        {
            get
            {
                return false;
            }
            set
            {
            }
        }

        public static bool AutoDownloadCloudFile
        {
            get { return false; }
            set
            {
            }
        }

        public static bool IsOpenNotifyVoice
        {
            get { return false; }
            set
            {
            }
        }

        public static bool IsShowUnreadNotifyCount
        {
            get { return false; }
            set
            {
            }
        }

        public static FileSendFailureDisposeType FileSendFailureDispose
        {
            get
            {
                // Stored as the enum's integer text. Both the load default and the ParseValue
                // fallback are Stop, so Stop is what the getter supplies when nothing is stored.
                return (FileSendFailureDisposeType)ParseValue(LoadValue(@"FileSendFailureDispose", ((int)FileSendFailureDisposeType.Stop).ToString()), (int)FileSendFailureDisposeType.Stop);
            }
            set
            {
                // The value is written through Base64.Save with ApplicationData, AirDroid and
                // "xytl" as arguments, while the getter reads it back through LoadValue.
                Base64.Save(@"FileSendFailureDispose", ((int)value).ToString(), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AirDroid, @"xytl");
            }
        }

        public static int SMSCloseTime {
            get
            {
                return 0;
            }
            set {
                
            }
        }

        public static int CommonNotifyCloseTime {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        public static SurnameNameOrderType SurnameNameSortOrder
        {
            get
            {
                // Stored as integer text through Convert.ToInt32. The same value, None, is
                // supplied as the load default and as the ParseValue fallback, and the result is
                // cast back to the enum.
                return (SurnameNameOrderType)ParseValue(LoadValue(nameof(SurnameNameSortOrder), Convert.ToInt32(SurnameNameOrderType.None).ToString()), SurnameNameOrderType.None);
            }
            set
            {
                SaveValue(nameof(SurnameNameSortOrder), Convert.ToInt32(value).ToString());
            }
        }

        public static SurnameNameOrderType SurnameNameShowOrder
        {
            get
            {
                return (SurnameNameOrderType)ParseValue(LoadValue(nameof(SurnameNameShowOrder), Convert.ToInt32(SurnameNameOrderType.None).ToString()), SurnameNameOrderType.None);
            }
            set
            {
                SaveValue(nameof(SurnameNameShowOrder), Convert.ToInt32(value).ToString());
            }
        }

        public static long CloudIndex
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        public static long GetCloudIndex(string strUserID)
        {
            // The storage key joins GetCloudIndexKeyPrefix() and the user id. For example, user
            // "u1" uses prefix+"u1". The load default "0" and the ParseValue fallback 0L both give
            // 0 when nothing is stored.
            string strCloudIndexKey = string.Concat(GetCloudIndexKeyPrefix(), strUserID);
            return ParseValue(Base64.Load(strCloudIndexKey, @"0"), 0L);
        }

        public static void SetCloudIndex(string strUserID, long lngIndex)
        {
            string strCloudIndexKey = string.Concat(GetCloudIndexKeyPrefix(), strUserID);
            Base64.Save(strCloudIndexKey, lngIndex.ToString());
        }

        public static string AutoToken
        {
            get
            {
                return LoadAutoToken();
            }
            set
            {
                // Encrypted with StringCrypt.GetCryptKey() when saving; the getter decodes it
                // through LoadAutoToken.
                SaveAutoToken(value, StringCrypt.GetCryptKey());
            }
        }

        public static string CacheAutoToken
        {
            get; set;
        }

        public static string Account
        {
            get
            {                
                // ToLower uses the current culture. For example, a stored "User@Mail" reads as
                // "user@mail", and a missing value reads as an empty string.
                return ParseValue(SettingCache.GetAccount(), string.Empty).ToLower();
            }
            set
            {
                // A null assignment is ignored, so the stored account stays as it was. Other
                // values are lower-cased before saving, so reads and writes agree in case.
                if(value!= null)
                 SettingCache.SetAccount(value.ToLower());
            }
        }

        public static string AccountID
        {
            get { return LoadAccountID(); }
            // Reading goes through LoadAccountID, while writing goes straight to SettingCache.
            set{ SettingCache.SetAccountID(value); }
        }

        public static string JRefreshToken
        {
            get { return SettingCache.GetJRefreshToken(); }
            set { SettingCache.SetJRefreshToken(value); ; }
        }

        public static bool IsAutoLogin
        {
            get
            {
                return ParseValue(SettingCache.GetIsAutoLogin(), false);
            }
            set
            {
                // Convert.ToString(bool) stores "True" or "False", which the getter passes to
                // ParseValue with false as its fallback.
                SettingCache.SetIsAutoLogin(Convert.ToString(value));
            }
        }

        public static bool IsRememberDirectoryCannotGoCloud
        {
            get
            {
                // Stored in Base64X slot 13 as "True" or "False" text.
                return ParseValue(Base64X.Load(13), false);
            }
            set
            {
                Base64X.Save(value.ToString(), 13);
            }
        }

        public static AirCloudTranferSetting UserCloudSetting
        {
            get { return LoadUserCloudSetting(); }
            set { SaveUserCloudSetting(value); }
        }

        public static string PrivateKey
        {
            get
            {
                return ParseValue(SettingCache.GetPrivateKey(), string.Empty);
            }
            set
            {
                SettingCache.SetPrivateKey(value);
            }
        }

        public static string PublicKey
        {
            get
            {
                return ParseValue(SettingCache.GetPublicKey(), string.Empty);
            }
            set
            {
                SettingCache.SetPublicKey(value);
            }
        }

        public static bool IsEncryptionMode
        {
            get
            {
                // The load default is the string form of true, so when nothing is stored
                // ParseValue receives "True". Its false fallback is passed for text that is not a
                // boolean.
                return ParseValue(Base64.Load(@"IsEncryptionMode", Convert.ToString(true)), false);
            }
            set
            {
                // Writes the literal strings "True" and "False", which match bool.ToString and so
                // parse the same way as the default.
                Base64.Save(@"IsEncryptionMode", value ? "True" : "False");
            }
        }


        public static void SetTextUnreadCount(string strDeviceID, int intUnreadCount)
        {
            // Writes under SettingCache's text-unread prefix joined with the device id.
            // GetTextUnreadCount reads through SettingCache with only the device id, so both sides
            // rely on that prefix staying the same.
            SaveUnreadCount(string.Concat(SettingCache.GetTextUnreadKeyPrefix(), strDeviceID), intUnreadCount);
        }

        public static int GetTextUnreadCount(string strDeviceID)
        {
            return SettingCache.GetTextUnreadCount(strDeviceID);
        }

        public static void SetFileUnreadCount(string strDeviceID, int intUnreadCount)
        {
            // The key joins GetFileUnreadKeyPrefix() and the device id. The getter loads the same
            // key with "0" as its default and 0 as the ParseValue fallback, so an unseen device
            // reads 0.
            SaveValue(GetFileUnreadKeyPrefix() + strDeviceID, intUnreadCount.ToString());
        }

        public static int GetFileUnreadCount(string strDeviceID)
        {
            return ParseValue(LoadValue(GetFileUnreadKeyPrefix() + strDeviceID, @"0"), 0);
        }
        #endregion

        #region 屏蔽名单
        /// <summary>
        /// 获取屏蔽名单接口协议
        /// </summary>
        public static string UrlGetBlacklist
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, "url_get_blacklist");
            }
        }

        /// <summary>
        /// 更新屏蔽名单接口协议
        /// </summary>
        public static string UrlUpdateBlacklist
        {
            get
            {
                return GetServerSetting(m_strUrlAccount, "url_update_blacklist");
            }
        }
        #endregion

        /// <summary>
        /// 最近一次启动软件的时间戳
        /// </summary>
        public static long StartUpTime { get; set; }

        public static long LastStartUpTime { get; set; }

        /// <summary>
        /// 退出软件的时间戳
        /// </summary>
        public static long ExitTime { get; set; }

        /// <summary>
        /// 软件使用的时间（关闭时间-上一次关闭时间）
        /// </summary>
        public static long UseTime { get; set; }

        #region 按需求，记录头像存储地址
        public static string GetAvatarPath(string strUserID)
        {
            string strAvatarPath = SettingCache.GetAvatarPath(strUserID);
            return strAvatarPath;
        }

        public static void SetAvatarPath(string strUserID, string strAvatarFileName)
        {
            SettingCache.SetAvatarPath(strUserID, strAvatarFileName);
        }
        #endregion

        #region 按需求，记录头像更新时间
        public static long GetLastAvatarUpdateTime(string strUserID)
        {
            return SettingCache.GetLastAvatarUpdateTime(strUserID);
        }

        public static void SetLastAvatarUpdateTime(string strUserID, long lngLastAvatarUpdateTime)
        {
            SettingCache.SetLastAvatarUpdateTime(strUserID, lngLastAvatarUpdateTime);
        }
        #endregion

        #region 设置最近传输的信息
        public static string GetRecentTransferInfo(string strUserID)
        {
            // The key is the user id followed by the current AccountID, read at call time. For
            // example, user "u1" with account "a9" uses "u1a9", so the same user has separate
            // records under different logged-in accounts.
            return Base64.Load(strUserID + AccountID, string.Empty);
        }
        public static void SetRecentTransferInfo(string strUserID, string strRecentTransferInfo)
        {
            Base64.Save(strUserID + AccountID, strRecentTransferInfo);
        }

        #endregion

        #region 记录最近登录的6个用户头像
        /// <summary>
        /// Keeps an encrypted list of at most six recent users. It loads and deserializes the list,
        /// refreshes the matching user, adds copies from AirUser.UserList, appends the user if new,
        /// trims from the front and writes the file back. Any exception abandons the whole save and
        /// leaves the file as it was.
        /// </summary>
        public static void SaveRecentSessionInfo(AirUser user)
        {
            try
            {
                List<AirUser> airUserList = null;
                string strTemp = ReadEncryptedFile(Path.Combine(GetUserDataFolder(), @"XYCOM_AirUser.xml"), GetUserFileKey());
                // An empty file read means no list yet, so a new empty list is used instead of
                // deserializing.
                if (strTemp.Length > 0)
                {
                    DataContractSerializer serializer = new DataContractSerializer(typeof(List<AirUser>));
                    MemoryStream streamTemp1 = new MemoryStream(Encoding.UTF8.GetBytes(strTemp));
                    airUserList = serializer.ReadObject(streamTemp1) as List<AirUser>;
                    streamTemp1.Close();
                    streamTemp1.Dispose();
                }
                else
                {
                    airUserList = new List<AirUser>();
                }
                bool blnHasSame = false;
                foreach (AirUser account in airUserList)
                {
                    // An existing entry is updated in place: token, expiry times and email. Its
                    // LoginType is left unchanged.
                    if (user.ID == account.ID)
                    {
                        account.AutoToken = user.AutoToken;
                        account.ExpiredTime = user.ExpiredTime;
                        account.RefreshTokenExpiredTime = user.RefreshTokenExpiredTime;
                        account.Email = user.Email;
                        blnHasSame = true;
                        break;
                    }
                }

                //批量加入备份账户20130515
                IOrderedEnumerable<AirUser> query = from copyUser in AirUser.UserList orderby copyUser.ID descending select copyUser;


                // Copies other known users in descending ID order. The loop stops at the first
                // copy the list already contains, using AirUser's equality, so later users in that
                // order are not added.
                foreach (AirUser copyUser in query)
                {
                    if (user.ID != copyUser.ID)
                    {
                        AirUser airCopyUser = new AirUser();
                        airCopyUser.ID = copyUser.ID;
                        airCopyUser.Email = copyUser.Email;
                        airCopyUser.AutoToken = copyUser.AutoToken;
                        airCopyUser.LoginType = copyUser.LoginType;
                        airCopyUser.RefreshTokenExpiredTime = copyUser.RefreshTokenExpiredTime;
                        airCopyUser.ExpiredTime = copyUser.ExpiredTime;
                        if (airUserList.Contains(airCopyUser))
                        {
                            break;
                        }
                        airUserList.Add(airCopyUser);
                    }
                }
                // A user not already in the list is appended last, so the trim below, which
                // removes from the front, keeps this user.
                if (!blnHasSame)
                {
                    try
                    {
                        AirUser copyAirUser = new AirUser();
                        copyAirUser.ID = user.ID;
                        copyAirUser.Email = user.Email;
                        copyAirUser.AutoToken = user.AutoToken;
                        copyAirUser.LoginType = user.LoginType;
                        copyAirUser.RefreshTokenExpiredTime = user.RefreshTokenExpiredTime;
                        copyAirUser.ExpiredTime = user.ExpiredTime;
                        airUserList.Add(copyAirUser);
                    }
                    catch (Exception ex)
                    {
                    }
                }

                // Keeps the last six entries. For example, with nine entries RemoveRange(0, 3)
                // drops the first three.
                if (airUserList.Count > 6)
                    airUserList.RemoveRange(0, airUserList.Count - 6);

                using (MemoryStream stream = new MemoryStream())
                {
                    // Serialized with the same DataContractSerializer type used when reading, so
                    // the next load can read the file back.
                    DataContractSerializer serializer = new DataContractSerializer(typeof(List<AirUser>));
                    serializer.WriteObject(stream, airUserList);
                    string strText = Encoding.UTF8.GetString(stream.ToArray());

                    WriteEncryptedFile(Path.Combine(GetUserDataFolder(), @"XYCOM_AirUser.xml"), strText, GetUserFileKey());
                }


            }
            catch (System.Exception ex)
            {
            }
        }

        #endregion


        #region 获取国内服务器，从而屏蔽Google、FB、最新消息



        public static bool ForceUsingAWS
        {
            get
            {
                return false;
            }
        }

        public static string ForceUsingWWW
        {
            get
            {
                return ForceUsingAWS ? @"a.www.remotedesk.example" : string.Empty;
            }
        }

        public static bool DebugModeInSetting
        {
            get
            {
                return IsDebugMode;
            }
            set
            {
            }
        }

        public static bool ForceUsingWAN
        {
            get { return true; }
        }

        public static bool ForceUsingQiNiu
        {
            get
            {
                return false;
            }
        }

        public static int QiNiuBlockSize
        {
            get
            {
                return 1024 * 1024;
            }
            set
            {
            }
        }

        public static int AwsBlockSize
        {
            get
            {
                return 1024 * 1024 * 5;
            }
            set
            {
            }
        }

        public static int AwsStartBlockSize
        {
            get
            {
                return 1024 * 1024 * 5;
            }
            set
            {
            }
        }

        public static int QiniuStartBlockSize
        {
            get
            {
                return 1024 * 1024;
            }
            set
            {
            }
        }
        #endregion
        #region 启动时忽略心跳
        /// <summary>
        /// 启动时忽略心跳
        /// </summary>
        public static bool IsIgnoreHeartbeat { get; set; }
        #endregion

        #region 操作电子证件
        #region 判断是否可以发送
        public static bool CanConnectToPush
        {
            get
            {
                // false exactly when the reported OS major version is 10; any other major version
                // gives true.
                return Environment.OSVersion.Version.Major != 10;
            }
            set
            {
            }
        }
        #endregion
        #endregion

        #region 控制服务器返回的appurl是否可用
        public static string WebPkgUrl
        {
            // Fallback is a download script on the stat-us base with a fixed query, overridable by
            // url_webpkg.
            get { return GetServerSetting(m_strUrlStatUs + @"/download.yaws?act=8&fm=1",@"url_webpkg"); }
        }
        #endregion
        #region 附近设备选项控制

        public static bool CanSearchNeabyDevice
        {
            get { return false; }
        }
        #endregion

        #region 服务器开关
        public static bool ForceNotSupportWebRTCAudio
        {
            get { return false; }
        }

        public static bool ForceUsingWs
        {
            get { return false; }
        }

        public static long ServerTimeStamp
        {
            get { return m_lngServerTimeStamp; }
            set { m_lngServerTimeStamp = value; }
        }

        public static long BatchRetryCount
        {
            get { return m_lngBatchRetryCount; }
            set { m_lngBatchRetryCount = value; }
        }

        public static int DeviceNameMaxLength
        {
            get { return m_intDeviceNameMaxLength; }
            set { m_intDeviceNameMaxLength = value; }
        }

        public static bool EnableSite
        {
            get { return false; }
        }

        public static string GetStoreConfig(string strUserID)
        {
            return SettingCache.GetStoreConfig(strUserID);
        }

        public static void SetStoreConfig(string strUserID, string strStoreConfig)
        {
            SettingCache.SetStoreConfig(strUserID, strStoreConfig);
        }

        /// <summary>
        /// This and the similar properties below wrap fields set in the static constructor. They
        /// hold values in memory only, so changes last until the process exits.
        /// </summary>
        public static bool EnableSendPushStat
        {
            get { return m_blnEnableSendPushStat; }
            set { m_blnEnableSendPushStat = value; }
        }

        public static bool EnableCollect
        {
            get { return m_blnEnableCollect; }
            set { m_blnEnableCollect = value; }
        }

        public static bool EnableWebsocketCloseLinkStat
        {
            get { return m_blnEnableWebsocketCloseLinkStat; }
            set { m_blnEnableWebsocketCloseLinkStat = value; }
        }

        public static bool EnableSendAirMirrorNotSupport
        {
            get { return m_blnEnableSendAirMirrorNotSupport; }
            set { m_blnEnableSendAirMirrorNotSupport = value; }
        }

        public static bool CanSendGAStat
        {
            get { return m_blnCanSendGAStat; }
            set { m_blnCanSendGAStat = value; }
        }

        public static bool CanCheckSpell
        {
            get { return m_blnCanCheckSpell; }
            set { m_blnCanCheckSpell = value; }
        }

        public static AirCastConnectType CastConnectType
        {
            get { return m_CastConnectType; }
            set { m_CastConnectType = value; }
        }

        /// <summary>
        /// The static constructor sets this to true after reading the resource, and it stays false
        /// if loading fails before that point.
        /// </summary>
        public static bool CanUseWs
        {
            get { return m_blnCanUseWs; }
            set { m_blnCanUseWs = value; }
        }

        public static bool CanUseCloudSetting
        {
            get { return m_blnCanUseCloudSetting; }
            set { m_blnCanUseCloudSetting = value; }
        }

        public static bool EnableAirMirrorMouseWheel
        {
            get { return m_blnEnableAirMirrorMouseWheel; }
            set { m_blnEnableAirMirrorMouseWheel = value; }
        }

        /// <summary>
        /// Also written by SetEnableWebRTC; a later direct assignment replaces that computed result
        /// until SetEnableWebRTC runs again.
        /// </summary>
        public static bool EnableWebRTC
        {
            get { return m_blnEnableWebRTC; }
            set { m_blnEnableWebRTC = value; }
        }

        public static bool SeverEnableWebRTC
        {
            get { return m_blnSeverEnableWebRTC; }
            set { m_blnSeverEnableWebRTC = value; }
        }

        public static int StreamingSettingDefault
        {
            get { return m_intStreamingSettingDefault; }
            set { m_intStreamingSettingDefault = value; }
        }

        public static bool StreamingSettingUser
        {
            get { return m_blnStreamingSettingUser; }
            set { m_blnStreamingSettingUser = value; }
        }

        public static int StreamingLogLevel
        {
            get { return m_intStreamingLogLevel; }
            set { m_intStreamingLogLevel = value; }
        }

        public static bool ShowQuickWeb
        {
            get { return m_blnShowQuickWeb; }
            set { m_blnShowQuickWeb = value; }
        }

        public static bool EnableADBAirMirror
        {
            get { return m_blnEnableADBAirMirror; }
            set { m_blnEnableADBAirMirror = value; }
        }

        public static string TokenSalt
        {
            get { return m_strTokenSalt; }
            set { m_strTokenSalt = value; }
        }

        public static bool EnableSendFailPushStat
        {
            get { return m_blnEnableSendFailPushStat; }
            set { m_blnEnableSendFailPushStat = value; }
        }

        public static bool EnableSendSuccesPushStat
        {
            get { return m_blnEnableSendSuccesPushStat; }
            set { m_blnEnableSendSuccesPushStat = value; }
        }

        public static bool EnablePreSendSuccesPushStat
        {
            get { return m_blnEnablePreSendSuccesPushStat; }
            set { m_blnEnablePreSendSuccesPushStat = value; }
        }

        public static bool IsThirdPartyReg
        {
            get { return m_blnIsThirdPartyReg; }
            set { m_blnIsThirdPartyReg = value; }
        }

        public static string GetDeviceID(string strUserID)
        {
            return SettingCache.GetDeviceID(strUserID);
        }

        public static void SetDeviceID(string strUserID, string strDeviceID)
        {
            SettingCache.SetDeviceID(strUserID, strDeviceID);
        }

        public static bool GetHasSaveChannel(string strUserID)
        {
            return SettingCache.GetHasSaveChannel(strUserID);
        }

        public static void SetHasSaveChannel(string strUserID)
        {
            SettingCache.SetHasSaveChannel(strUserID);
        }

        /// <summary>
        /// Same SettingCache slot that the static constructor fills with a new GUID for
        /// AirDroidCast when it is empty.
        /// </summary>
        public static string UniqueID
        {
            get { return SettingCache.GetUniqueID(); }
            set { SettingCache.SetUniqueID(value); }
        }

        public static string MacAddress { get; set; }
        #endregion

        #region 悬浮按钮
        /// <summary>
        /// The floating button properties are memory-only auto-properties, so they start at their
        /// type defaults on each launch.
        /// </summary>
        public static Point FloatingButtonLoaction { get; set; }

        public static int FloatingButtonView { get; set; }

        public static bool FloatingButtonAutoShow { get; set; }

        public static bool FloatingButtonMarginConceal { get; set; }

        public static bool FloatingButtonTopMast { get; set; }

        public static int FloatingButtonTransparency { get; set; }
        #endregion

        #region 提示和引导
        public static List<string> NoSupportDeviceNoHint { get; set; }

        public static List<string> SystemFileNoHint { get; set; }

        public static List<string> KitkatExtSDNoHint { get; set; }

        public static List<string> Android10TouchNoHint { get; set; }

        public static bool ShowOpenNotyGuidance { get; set; }

        public static bool ShowAllContact { get; set; }

        public static bool ShowSendEmailGuide { get; set; }

        public static bool ShowEditNickname { get; set; }

        public static bool ShowNearbyTip { get; set; }

        public static bool CanShowCameraTip { get; set; }

        public static bool ShownNearbyTip { get; set; }

        public static bool ShowFloatingGuide { get; set; }

        public static bool CanShowFileTransferAirMirrorGuide { get; set; }

        public static bool HasShowFileTransferAirMirrorGuide { get; set; }

        public static int NearbyDeviceCount { get; set; }

        public static int SupportAndroidAirDroidMinVersion { get; set; }

        public static string AppIconUpdateDate { get; set; }

        public static string OldRunAirDroidVersions { get; set; }

        public static string RunAirDroidVersions { get; set; }

        public static string SetWheel { get; set; }

        public static string PushPort { get; set; }

        /// <summary>
        /// Per-user flag kept in SettingCache; SetCanShowAirDroidTeamTip takes no value and only
        /// records the call for that user.
        /// </summary>
        public static bool GetCanShowAirDroidTeamTip(string strUserID)
        {
            return SettingCache.GetCanShowAirDroidTeamTip(strUserID);
        }

        public static void SetCanShowAirDroidTeamTip(string strUserID)
        {
            SettingCache.SetCanShowAirDroidTeamTip(strUserID);
        }

        public static List<string> ClipboardNoSync { get; set; }

        public static bool GetEnableUniversalClipboard(string strUserID)
        {
            return SettingCache.GetEnableUniversalClipboard(strUserID);
        }

        public static void SetEnableUniversalClipboard(string strUserID, bool blnEnable)
        {
            SettingCache.SetEnableUniversalClipboard(strUserID, blnEnable);
        }

        public static bool CanIgnoreInstallDriverFailed { get; set; }

        public static bool CanSendPhoneInterfaceStat { get; set; }

        public static List<string> HideAirCloudDevices { get; set; }

        public static bool GetShowAirCloudGuide(string strDeviceID)
        {
            return SettingCache.GetShowAirCloudGuide(strDeviceID);
        }

        public static void SetShowAirCloudGuide(string strDeviceID, bool blnEnable)
        {
            SettingCache.SetShowAirCloudGuide(strDeviceID, blnEnable);
        }

        public static bool CanShowAirCloud { get; set; }

        public static int MaxEmailAttachmentCount { get; set; }

        /// <summary>
        /// The file manager view mode is kept in SettingCache, with one value shared across all
        /// users.
        /// </summary>
        public static View GetFileManagerViewMode()
        {
            return SettingCache.GetFileManagerViewMode();
        }

        public static void SetFileManagerViewMode(View viewShowMode)
        {
            SettingCache.SetFileManagerViewMode(viewShowMode);
        }

        public static int SendHotkey { get; set; }
        #endregion

        #region AirDroid厂商发送短路名
        /// <summary>
        /// 厂商简称，需要让手机知道被使用时仍然可以为ADB投屏。
        /// 21以下因ADB没有添加，系统服务需要提权安装才能添加ADB驱动，所以在21以下仍因使用RNDIS驱动。
        /// </summary>
        public static string Airdroid_SKU
        {
            get { return @"AAA"; }
        }

        public static string PC_DEVICE_TYPE
        {
            get { return @"_tencentxy"; }
        }


        public static int PC_DEVICE_TYPE_NUM
        {
            get { return m_intPCDeviceTypeNum; }
        }

        public static string PC_MODE_TYPE
        {
            get
            {
                return @"_ad_v2";
            }
        }

        #endregion

        #region 重连
        /// <summary>
        /// 配对3次失败后使用备份频道
        /// </summary>
        public static int ReconnectEnableBackupCount { get; set; }
        #endregion

        #region Google Analyst
        /// <summary>
        /// 关闭弹框时用的id
        /// </summary>
        public static string GAID { get; set; }
        #endregion
        #region 画质
        public static int SupportQuanlityAirMirrorVersion
        {
            get
            {
                // Every read calls RefreshQualitySetting before returning the constant 1, so
                // reading this property has a side effect and costs that call each time.
                RefreshQualitySetting();
                return 1;
            }
        }

        public static int SupportQuanlityAirDroidVersion
        {
            get
            {
                RefreshQualitySetting();
                return 15;
            }
        }

        
        public static int SupportVDSCameraQuality
        {
            get
            {
                // Mirrors SupportVDSCameraWebRTCBizDaemon, 0x26 = 38, so the two values stay
                // equal.
                return SupportVDSCameraWebRTCBizDaemon;
            }
        }

        #endregion

        #region VDS开关麦克风和开关声音
        public static bool DefaultMicrophoneEnable 
        {
            get { return SettingCache.GetDefaultMicrophoneEnable(); }
            set { SettingCache.SetDefaultMicrophoneEnable(value); } 
        }
        public static bool DefaultSpeakerEnable 
        {
            get { return SettingCache.GetDefaultSpeakerEnable(); }
            set { SettingCache.SetDefaultSpeakerEnable(value); }
        }
        public static bool HasSetSpeakerEnable 
        {
            // Compared with bool.TrueString using ordinal, case-sensitive equality, so only "True"
            // counts. The setter writes bool.ToString(), which yields exactly that text, and the
            // default "False" reads as false.
            get { return SettingCache.LoadValue(@"HasSetSpeakerEnable", @"False") == bool.TrueString; }
            set { SettingCache.SaveValue(@"HasSetSpeakerEnable", value.ToString()); }
        }
        #endregion


        #region 引导页
        /// <summary>
        /// 是否是第一次启动
        /// </summary>
        public static bool IsFirstRunAirDroidCast
        {
            get
            {
                // ParseValue is given true as its fallback, so this and the two flags below read
                // as true until a value is stored.
                return ParseValue(SettingCache.GetIsFirstRunCast(), true);
            }
            set
            {
                SettingCache.SetIsFirstRunCast(value);
            }
        }

        public static bool IsOnceWeekRunCast
        {
            get
            {
                return ParseValue(SettingCache.GetIsOnceWeekRunCast(), true);
            }
            set
            {
                SettingCache.SetIsOnceWeekRunCast(value);
            }
        }

        public static bool IsTridDayRunCast
        {
            get
            {
                return ParseValue(SettingCache.GetIsTridDayRunCast(), true);
            }
            set
            {
                SettingCache.SetIsTridDayRunCast(value);
            }
        }
        #endregion

        #region 首页数据
        public static int FirstScreen
        {
            // Memory-only auto-property, starting at 0 on each launch.
            get; set;
        }
        #endregion
        #endregion
    }
}
