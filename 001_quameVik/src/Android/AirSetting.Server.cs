using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using quameVik.CoreFoundation;
using quameVik.CoreModule;

namespace quameVik.Android
{
    /// <summary>
    /// The loading half of AirSetting: the server values read from the plain settings file
    /// xy2Cfg.xml beside the program (node name = key, text = value), the base addresses derived
    /// from them, and the values stored for this user.
    /// </summary>
    public partial class AirSetting
    {
        private static string m_strUrlPush;
        private static string m_strUrlPushBack;
        private static string m_strUrlPostBase;
        private static string m_strTranscribeFolder;

        /// <summary>The folder name of this program's data under the user's application data.</summary>
        private const string AirDroid = @"quameVik";

        /// <summary>Debug overrides of the server values.</summary>
        public static class Debug
        {
            public static string DeviceType = string.Empty;
        }

        /// <summary>
        /// The value of the settings file under strKey, or strDefault when the key is empty, absent
        /// or blank. Host replacements pushed by the server (StringExtention) apply to both.
        /// </summary>
        public static string GetServerSetting(string strDefault, string strKey = "")
        {
            string strValue;
            if (string.IsNullOrEmpty(strKey) || !m_dicServerSetting.TryGetValue(strKey, out strValue) || string.IsNullOrEmpty(strValue))
                strValue = strDefault;
            return strValue.ReplaceUrl();
        }

        /// <summary>Reads the settings file again when asked, then reloads the push and post addresses.</summary>
        public static void LoadDomainName(bool blnReload)
        {
            if (blnReload)
            {
                try
                {
                    XmlDocument xml = new XmlDocument();
                    xml.LoadXml(Encoding.UTF8.GetString(Properties.Resources.xy2Cfg));
                    foreach (XmlNode node in xml.DocumentElement.ChildNodes)
                        m_dicServerSetting[node.Name] = node.InnerText;
                }
                catch (Exception) { }
            }
            LoadUrl(true);
        }

        public static void LoadUrl(bool blnForce)
        {
            if (blnForce || string.IsNullOrEmpty(m_strUrlPush))
                LoadPushAndPostUrl();
        }

        private static void LoadPushAndPostUrl()
        {
            m_strUrlPush = GetServerSetting(m_strUrlPushServer, @"url_push");
            m_strUrlPushBack = GetServerSetting(m_strUrlPushBackServer, @"url_push_back");
            m_strUrlPostBase = GetServerSetting(m_strUrlDataBack + m_strBitDataBackPath, @"url_post");
        }

        #region Base addresses
        private static string SiteOf(string strUrl)
        {
            Uri uri;
            return Uri.TryCreate(strUrl, UriKind.Absolute, out uri) ? uri.GetLeftPart(UriPartial.Authority) : strUrl;
        }

        private static string FolderOf(string strUrl)
        {
            int index = strUrl.LastIndexOf('/');
            return index > 0 ? strUrl.Substring(0, index) : strUrl;
        }

        private static string GetWebServiceBaseUrl() { return GetServerSetting(FolderOf(m_strUrlDataBack), @"url_web_service"); }
        private static string UrlGetZhushowTokenBase() { return GetServerSetting(m_strUrlPushServer, @"url_zhushou_token"); }
        private static string GetOfficialWebsiteUrl() { return GetServerSetting(SiteOf(m_strUrlDataBack), @"url_official_website"); }
        private static string GetAccountServiceBaseUrl() { return GetServerSetting(FolderOf(m_strUrlAccount), @"url_account_service"); }
        private static string GetStatBaseUrl() { return GetServerSetting(FolderOf(m_strUrlStat), @"url_stat_base"); }
        private static string GetPushToDeviceBaseUrl() { return GetServerSetting(FolderOf(m_strUrlPushServer), @"url_push_to_device"); }
        private static string GetDownloadCastBaseUrl() { return GetServerSetting(m_strUrlDownloadResource, @"url_download_cast_base"); }
        private static string GetDiscussionBaseUrl() { return GetServerSetting(GetOfficialWebsiteUrl(), @"url_discussion_base"); }
        internal static string GetWebApiBaseUrl() { return GetServerSetting(SiteOf(m_strUrlAccount), @"url_web_api"); }
        private static string GetWebCastBaseUrl() { return GetServerSetting(GetOfficialWebsiteUrl(), @"url_web_cast"); }
        private static string GetTeamMsgBaseUrl() { return GetServerSetting(GetAccountServiceBaseUrl(), @"url_team_msg"); }
        private static string GetPrivilegeBaseUrl() { return GetServerSetting(m_strUrlCloudDownload, @"url_privilege_base"); }
        private static string GetPCConfigBaseUrl() { return GetServerSetting(m_strUrlAirPc, @"url_pc_config_base"); }
        private static string GetDeviceNameBaseUrl() { return GetServerSetting(m_strUrlAccount, @"url_device_name_base"); }
        private static string GetCastBaseUrl() { return GetServerSetting(GetWebServiceBaseUrl() + @"/", @"url_cast_base"); }
        private static string GetAvatarBaseUrl() { return GetServerSetting(m_strUrlAccount, @"url_avatar_base"); }
        private static string GetAndroidDownloadBaseUrl() { return GetServerSetting(m_strUrlDownloadResource, @"url_android_download_base"); }
        private static string GetGoogleShareHost() { return GetServerSetting(GetOfficialWebsiteUrl(), @"url_share_google"); }
        private static string GetTwitterShareHost() { return GetServerSetting(GetOfficialWebsiteUrl(), @"url_share_twitter"); }
        private static string GetFacebookShareHost() { return GetServerSetting(GetOfficialWebsiteUrl(), @"url_share_facebook"); }
        private static string GetShareBaseUrl(string strHost) { return FolderOf(strHost + @"/share"); }
        private static string GetSiteRoot(string strUrl) { return SiteOf(strUrl); }
        private static string BuildChangeNicknameUrl(string strBase) { return strBase + @"?action=change_nickname"; }
        private static string BuildAvatarUrl(string strBase) { return strBase + @"?action=avatar"; }
        private static string AppendCastParameter(string strUrl) { return strUrl + (strUrl.Contains(@"?") ? @"&" : @"?") + @"app_type=cast"; }
        #endregion

        #region Values used by the mirror, remote support and statistics code
        public static string RS_PC_DEVICE_TYPE { get { return GetServerSetting(PC_DEVICE_TYPE, @"rs_pc_device_type"); } }
        public static string RS_PC_MODE_TYPE { get { return GetServerSetting(PC_MODE_TYPE, @"rs_pc_mode_type"); } }
        public static bool IsPrivatizationDeployment { get { return GetServerSetting(string.Empty, @"privatization_deployment") == @"1"; } }
        public static bool InChina { get { return GetServerSetting(string.Empty, @"in_china") == @"1"; } }
        public static string UrlConfigGetBatch { get { return GetServerSetting(GetAccountServiceBaseUrl(), @"config_get_batch"); } }
        public static string UrlWebRtcUploadStream { get { return GetServerSetting(GetStatBaseUrl() + @"/devInfo2StrmInfo", @"url_webrtc_upload_stream"); } }
        public static string UrlWebRtcNewUploadStream { get { return GetServerSetting(GetStatBaseUrl() + @"/strmInfo2DevInfo", @"url_webrtc_new_upload_stream"); } }
        public static string UrlWebRtcUploadData { get { return GetServerSetting(GetStatBaseUrl() + @"/webrtc_data", @"url_webrtc_upload_data"); } }
        /// <summary>The address of the live-broadcast signalling server.</summary>
        public static string UrlLiving { get { return GetServerSetting(@"ws://127.0.0.1:9090", @"url_living"); } }
        public static string PathIniPath { get { return SettingMgr.ProgramIniFile; } }

        public static int StreamingFPS
        {
            get { return ParseValue(LoadValue(nameof(StreamingFPS)), 30); }
            set { SaveValue(nameof(StreamingFPS), value.ToString()); }
        }

        public static int StreamingQuality
        {
            get { return ParseValue(LoadValue(nameof(StreamingQuality)), StreamingSettingDefault); }
            set { SaveValue(nameof(StreamingQuality), value.ToString()); }
        }

        public static string GetPCCastShareCodeName(string code)
        {
            return GetPCCastShareCodeNane(code);
        }

        public static string PCCastCode
        {
            get { return m_strPCCastCode; }
            set { m_strPCCastCode = value; }
        }

        public static string PCCastCodeName
        {
            get { return m_strPCCastCodeName; }
            set { m_strPCCastCodeName = value; }
        }
        #endregion

        #region Defaults
        private static void ApplyDefaultInterval(bool blnForce)
        {
            if (blnForce || ReconnectEnableBackupCount <= 0)
                ReconnectEnableBackupCount = ParseValue(GetServerSetting(@"3", @"reconnect_backup_count"), 3);
        }

        private static void ApplyDefaultVersion(string strVersion)
        {
            Version version;
            if (!Version.TryParse(LatestAirDroidPhoneVersion, out version))
                LatestAirDroidPhoneVersion = strVersion;
        }

        private static void ApplyDefaultAudioSetting(bool blnForce)
        {
            if (blnForce || !HasSetSpeakerEnable)
                DefaultSpeakerEnable = true;
        }

        private static void RefreshQualitySetting()
        {
            StreamingSettingDefault = ParseValue(GetServerSetting(m_intStreamingSettingDefault.ToString(), @"streaming_setting_default"), m_intStreamingSettingDefault);
        }

        private static void LoadLocalSetting()
        {
            PCCastCode = LoadValue(nameof(PCCastCode));
            PCCastCodeName = LoadValue(nameof(PCCastCodeName));
        }
        #endregion

        #region Stored values
        /// <summary>
        /// Converts a stored value to the type of its default; the default when it is missing or
        /// does not convert.
        /// </summary>
        private static T ParseValue<T>(object value, T defaultValue)
        {
            try
            {
                if (value == null || (value is string && ((string)value).Length == 0))
                    return defaultValue;
                if (typeof(T).IsEnum)
                    return (T)Enum.Parse(typeof(T), value.ToString(), true);
                return (T)Convert.ChangeType(value, typeof(T));
            }
            catch (Exception)
            {
                return defaultValue;
            }
        }

        private static string LoadValue(string strKey, string strDefault = "")
        {
            return SettingCache.LoadValue(strKey, strDefault);
        }

        private static void SaveValue(string strKey, string strValue)
        {
            SettingCache.SaveValue(strKey, strValue);
        }

        private static void SaveUnreadCount(string strKey, int intCount)
        {
            SaveValue(strKey, intCount.ToString());
        }

        private static string GetFileUnreadKeyPrefix() { return @"FileUnread_"; }
        private static string GetCloudIndexKeyPrefix() { return @"CloudIndex_"; }

        private static string LoadLanguage() { return LoadValue(nameof(Language), System.Globalization.CultureInfo.CurrentUICulture.Name); }
        private static void SaveLanguage(string strLanguage) { SaveValue(nameof(Language), strLanguage); }
        private static string LoadAccountID() { return LoadValue(nameof(AccountID)); }

        private static string LoadAutoToken()
        {
            return AES.DecryptFromHexString(LoadValue(nameof(AutoToken)), AES.UKey, AES.UKey);
        }

        private static void SaveAutoToken(string strToken, string strKey)
        {
            SaveValue(nameof(AutoToken), AES.EncryptToHexString(strToken ?? string.Empty, AES.UKey, AES.UKey));
        }

        private static AirCloudTranferSetting LoadUserCloudSetting()
        {
            return ParseValue(LoadValue(nameof(UserCloudSetting)), AirCloudTranferSetting.FirstTry);
        }

        private static void SaveUserCloudSetting(AirCloudTranferSetting setting)
        {
            SaveValue(nameof(UserCloudSetting), setting.ToString());
        }

        private static string GetFolderCryptKey() { return AES.SKey; }

        private static string NormalizeFolder(string strFolder, string strDefault)
        {
            return string.IsNullOrWhiteSpace(strFolder) ? strDefault : Path.GetFullPath(strFolder.Trim());
        }

        private static string LoadTranscribeFolder(string strDefault)
        {
            if (string.IsNullOrEmpty(m_strTranscribeFolder))
            {
                try
                {
                    m_strTranscribeFolder = new StringCrypt(GetFolderCryptKey()).Decrypt(Base64X.Load(88));
                }
                catch (Exception) { }
            }
            return NormalizeFolder(m_strTranscribeFolder, strDefault);
        }

        internal static string GetUserDataFolder()
        {
            string strFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AirDroid);
            Directory.CreateDirectory(strFolder);
            return strFolder;
        }

        private static byte[] GetUserFileKey() { return AES.UKey; }

        private static string ReadEncryptedFile(string strPath, byte[] arrKey)
        {
            return File.Exists(strPath) ? AES.DecryptFromHexString(File.ReadAllText(strPath), arrKey, arrKey) : string.Empty;
        }

        private static void WriteEncryptedFile(string strPath, string strText, byte[] arrKey)
        {
            File.WriteAllText(strPath, AES.EncryptToHexString(strText, arrKey, arrKey));
        }

        private static string AutoRunAppPath { get { return System.Windows.Forms.Application.ExecutablePath; } }
        private static string AutoRunRegistryPath { get { return @"Software\Microsoft\Windows\CurrentVersion\Run"; } }
        #endregion
    }
}
