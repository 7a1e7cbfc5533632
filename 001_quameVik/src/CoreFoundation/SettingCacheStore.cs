using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    /// <summary>
    /// SettingCache's saved settings: "key=value" entries of the [Setting] section of the config
    /// file (Folder.ConfigIniFile); settings of one user or device use the key "name_id".
    /// </summary>
    public partial class SettingCache
    {
        /// <summary>Through SettingMgr, which reads and writes the [Setting] section of the config file.</summary>
        public static string LoadValue(string strKey, string strDefault = "")
        {
            return SettingMgr.GetValue(strKey, strDefault);
        }

        public static void SaveValue(string strKey, string strValue)
        {
            SettingMgr.SetValue(strKey, strValue);
        }

        private static string Key(string name, string id)
        {
            return name + "_" + id;
        }

        public static int USBiOSResolution
        {
            get { return SettingMgr.GetValue("USBiOSResolution", 0); }
            set { SaveValue("USBiOSResolution", value.ToString(CultureInfo.InvariantCulture)); }
        }

        public static int USBiOSFPS
        {
            get { return SettingMgr.GetValue("USBiOSFPS", 0); }
            set { SaveValue("USBiOSFPS", value.ToString(CultureInfo.InvariantCulture)); }
        }

        public static int GetUSBAndroidResolution() { return SettingMgr.GetValue("USBAndroidResolution", 0); }
        public static void SetUSBAndroidResolution(int value) { SaveValue("USBAndroidResolution", value.ToString(CultureInfo.InvariantCulture)); }

        public static int GetUSBAndroidFPS() { return SettingMgr.GetValue("USBAndroidFPS", 0); }
        public static void SetUSBAndroidFPS(int value) { SaveValue("USBAndroidFPS", value.ToString(CultureInfo.InvariantCulture)); }

        public static long GetLatestPushMid(string strUserID) { return SettingMgr.GetValue(Key("LatestPushMid", strUserID), 0L); }
        public static void SetLatestPushMid(string strUserID, long value) { SaveValue(Key("LatestPushMid", strUserID), value.ToString(CultureInfo.InvariantCulture)); }

        /// <summary>Stored as one comma-separated value.</summary>
        public static List<string> GetLatestCrashTimeStamps()
        {
            string value = LoadValue("LatestCrashTimeStamps");
            return new List<string>(value.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
        }

        public static void SetLatestCrashTimeStamps(List<string> value)
        {
            SaveValue("LatestCrashTimeStamps", value == null ? string.Empty : string.Join(",", value));
        }

        public static long GetLatestContactUpdatedTime(string strDeviceID) { return SettingMgr.GetValue(Key("LatestContactUpdatedTime", strDeviceID), 0L); }
        public static void SetLatestContactUpdatedTime(string strDeviceID, long lngUpdateTime) { SaveValue(Key("LatestContactUpdatedTime", strDeviceID), lngUpdateTime.ToString(CultureInfo.InvariantCulture)); }

        public static string GetScreenShotFolder() { return LoadValue("ScreenShotFolder", Folder.ScreenShotFolder); }
        public static void SetScreenShotFolder(string value) { SaveValue("ScreenShotFolder", value); }

        public static string GetAirCloudBackupPath(string strKey) { return LoadValue(Key("AirCloudBackupPath", strKey)); }
        public static void SetAirCloudBackupPath(string strKey, string strPath) { SaveValue(Key("AirCloudBackupPath", strKey), strPath); }

        public static string GetDeviceName() { return LoadValue("DeviceName"); }
        public static void SetDeviceName(string value) { SaveValue("DeviceName", value); }

        /// <summary>A key made once for this installation and kept.</summary>
        public static string GetHeartBeatKey()
        {
            string key = LoadValue("HeartBeatKey");
            if (string.IsNullOrEmpty(key))
            {
                key = Guid.NewGuid().ToString("N");
                SaveValue("HeartBeatKey", key);
            }
            return key;
        }

        public static string GetAccount() { return LoadValue("Account"); }
        public static void SetAccount(string value) { SaveValue("Account", value); }

        public static void SetAccountID(string value) { SaveValue("AccountID", value); }

        public static string GetJRefreshToken() { return LoadValue("JRefreshToken"); }
        public static void SetJRefreshToken(string value) { SaveValue("JRefreshToken", value); }

        public static string GetIsAutoLogin() { return LoadValue("IsAutoLogin"); }
        public static void SetIsAutoLogin(string value) { SaveValue("IsAutoLogin", value); }

        public static string GetPrivateKey() { return LoadValue("PrivateKey"); }
        public static void SetPrivateKey(string value) { SaveValue("PrivateKey", value); }

        public static string GetPublicKey() { return LoadValue("PublicKey"); }
        public static void SetPublicKey(string value) { SaveValue("PublicKey", value); }

        public static string GetTextUnreadKeyPrefix() { return "TextUnread_"; }
        public static int GetTextUnreadCount(string strDeviceID) { return SettingMgr.GetValue(GetTextUnreadKeyPrefix() + strDeviceID, 0); }

        public static string GetAvatarPath(string strUserID) { return LoadValue(Key("AvatarPath", strUserID)); }
        public static void SetAvatarPath(string strUserID, string strAvatarFileName) { SaveValue(Key("AvatarPath", strUserID), strAvatarFileName); }

        public static long GetLastAvatarUpdateTime(string strUserID) { return SettingMgr.GetValue(Key("LastAvatarUpdateTime", strUserID), 0L); }
        public static void SetLastAvatarUpdateTime(string strUserID, long value) { SaveValue(Key("LastAvatarUpdateTime", strUserID), value.ToString(CultureInfo.InvariantCulture)); }

        public static string GetStoreConfig(string strUserID) { return LoadValue(Key("StoreConfig", strUserID)); }
        public static void SetStoreConfig(string strUserID, string strStoreConfig) { SaveValue(Key("StoreConfig", strUserID), strStoreConfig); }

        public static string GetDeviceID(string strUserID) { return LoadValue(Key("DeviceID", strUserID)); }
        public static void SetDeviceID(string strUserID, string strDeviceID) { SaveValue(Key("DeviceID", strUserID), strDeviceID); }

        public static bool GetHasSaveChannel(string strUserID) { return SettingMgr.GetValue(Key("HasSaveChannel", strUserID), false); }
        public static void SetHasSaveChannel(string strUserID) { SaveValue(Key("HasSaveChannel", strUserID), bool.TrueString); }

        public static string GetUniqueID() { return LoadValue("UniqueID"); }
        public static void SetUniqueID(string value) { SaveValue("UniqueID", value); }

        /// <summary>True until the team tip has been marked shown for the user.</summary>
        public static bool GetCanShowAirDroidTeamTip(string strUserID) { return !SettingMgr.GetValue(Key("TeamTipShown", strUserID), false); }
        public static void SetCanShowAirDroidTeamTip(string strUserID) { SaveValue(Key("TeamTipShown", strUserID), bool.TrueString); }

        public static bool GetEnableUniversalClipboard(string strUserID) { return SettingMgr.GetValue(Key("EnableUniversalClipboard", strUserID), true); }
        public static void SetEnableUniversalClipboard(string strUserID, bool blnEnable) { SaveValue(Key("EnableUniversalClipboard", strUserID), blnEnable.ToString()); }

        public static bool GetShowAirCloudGuide(string strDeviceID) { return SettingMgr.GetValue(Key("ShowAirCloudGuide", strDeviceID), true); }
        public static void SetShowAirCloudGuide(string strDeviceID, bool blnEnable) { SaveValue(Key("ShowAirCloudGuide", strDeviceID), blnEnable.ToString()); }

        public static View GetFileManagerViewMode()
        {
            View view;
            return Enum.TryParse(LoadValue("FileManagerViewMode"), out view) ? view : View.Details;
        }

        public static void SetFileManagerViewMode(View viewShowMode) { SaveValue("FileManagerViewMode", viewShowMode.ToString()); }

        public static bool GetDefaultMicrophoneEnable() { return SettingMgr.GetValue("DefaultMicrophoneEnable", true); }
        public static void SetDefaultMicrophoneEnable(bool value) { SaveValue("DefaultMicrophoneEnable", value.ToString()); }

        public static bool GetDefaultSpeakerEnable() { return SettingMgr.GetValue("DefaultSpeakerEnable", true); }
        public static void SetDefaultSpeakerEnable(bool value) { SaveValue("DefaultSpeakerEnable", value.ToString()); }

        public static string GetIsFirstRunCast() { return LoadValue("IsFirstRunCast"); }
        public static void SetIsFirstRunCast(bool value) { SaveValue("IsFirstRunCast", value.ToString()); }

        public static string GetIsOnceWeekRunCast() { return LoadValue("IsOnceWeekRunCast"); }
        public static void SetIsOnceWeekRunCast(bool value) { SaveValue("IsOnceWeekRunCast", value.ToString()); }

        public static string GetIsTridDayRunCast() { return LoadValue("IsTridDayRunCast"); }
        public static void SetIsTridDayRunCast(bool value) { SaveValue("IsTridDayRunCast", value.ToString()); }
    }
}
