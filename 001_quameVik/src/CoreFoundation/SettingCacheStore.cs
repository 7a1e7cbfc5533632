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
        private const string Section = "Setting";

        public static string LoadValue(string strKey, string strDefault = "")
        {
            return IniClass.GetIniSectionKey(Section, strKey, Folder.ConfigIniFile, strDefault);
        }

        public static void SaveValue(string strKey, string strValue)
        {
            IniClass.SetIniSectionKey(Section, strKey, strValue ?? string.Empty, Folder.ConfigIniFile);
        }

        private static string Key(string name, string id)
        {
            return name + "_" + id;
        }

        private static long LoadLong(string key)
        {
            long n;
            return long.TryParse(LoadValue(key), NumberStyles.Integer, CultureInfo.InvariantCulture, out n) ? n : 0;
        }

        private static int LoadInt(string key)
        {
            return (int)LoadLong(key);
        }

        private static bool LoadBool(string key, bool defaultValue)
        {
            bool b;
            return bool.TryParse(LoadValue(key), out b) ? b : defaultValue;
        }

        public static int USBiOSResolution
        {
            get { return LoadInt("USBiOSResolution"); }
            set { SaveValue("USBiOSResolution", value.ToString(CultureInfo.InvariantCulture)); }
        }

        public static int USBiOSFPS
        {
            get { return LoadInt("USBiOSFPS"); }
            set { SaveValue("USBiOSFPS", value.ToString(CultureInfo.InvariantCulture)); }
        }

        public static int GetUSBAndroidResolution() { return LoadInt("USBAndroidResolution"); }
        public static void SetUSBAndroidResolution(int value) { SaveValue("USBAndroidResolution", value.ToString(CultureInfo.InvariantCulture)); }

        public static int GetUSBAndroidFPS() { return LoadInt("USBAndroidFPS"); }
        public static void SetUSBAndroidFPS(int value) { SaveValue("USBAndroidFPS", value.ToString(CultureInfo.InvariantCulture)); }

        public static long GetLatestPushMid(string strUserID) { return LoadLong(Key("LatestPushMid", strUserID)); }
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

        public static long GetLatestContactUpdatedTime(string strDeviceID) { return LoadLong(Key("LatestContactUpdatedTime", strDeviceID)); }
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
        public static int GetTextUnreadCount(string strDeviceID) { return LoadInt(GetTextUnreadKeyPrefix() + strDeviceID); }

        public static string GetAvatarPath(string strUserID) { return LoadValue(Key("AvatarPath", strUserID)); }
        public static void SetAvatarPath(string strUserID, string strAvatarFileName) { SaveValue(Key("AvatarPath", strUserID), strAvatarFileName); }

        public static long GetLastAvatarUpdateTime(string strUserID) { return LoadLong(Key("LastAvatarUpdateTime", strUserID)); }
        public static void SetLastAvatarUpdateTime(string strUserID, long value) { SaveValue(Key("LastAvatarUpdateTime", strUserID), value.ToString(CultureInfo.InvariantCulture)); }

        public static string GetStoreConfig(string strUserID) { return LoadValue(Key("StoreConfig", strUserID)); }
        public static void SetStoreConfig(string strUserID, string strStoreConfig) { SaveValue(Key("StoreConfig", strUserID), strStoreConfig); }

        public static string GetDeviceID(string strUserID) { return LoadValue(Key("DeviceID", strUserID)); }
        public static void SetDeviceID(string strUserID, string strDeviceID) { SaveValue(Key("DeviceID", strUserID), strDeviceID); }

        public static bool GetHasSaveChannel(string strUserID) { return LoadBool(Key("HasSaveChannel", strUserID), false); }
        public static void SetHasSaveChannel(string strUserID) { SaveValue(Key("HasSaveChannel", strUserID), bool.TrueString); }

        public static string GetUniqueID() { return LoadValue("UniqueID"); }
        public static void SetUniqueID(string value) { SaveValue("UniqueID", value); }

        /// <summary>True until the team tip has been marked shown for the user.</summary>
        public static bool GetCanShowAirDroidTeamTip(string strUserID) { return !LoadBool(Key("TeamTipShown", strUserID), false); }
        public static void SetCanShowAirDroidTeamTip(string strUserID) { SaveValue(Key("TeamTipShown", strUserID), bool.TrueString); }

        public static bool GetEnableUniversalClipboard(string strUserID) { return LoadBool(Key("EnableUniversalClipboard", strUserID), true); }
        public static void SetEnableUniversalClipboard(string strUserID, bool blnEnable) { SaveValue(Key("EnableUniversalClipboard", strUserID), blnEnable.ToString()); }

        public static bool GetShowAirCloudGuide(string strDeviceID) { return LoadBool(Key("ShowAirCloudGuide", strDeviceID), true); }
        public static void SetShowAirCloudGuide(string strDeviceID, bool blnEnable) { SaveValue(Key("ShowAirCloudGuide", strDeviceID), blnEnable.ToString()); }

        public static View GetFileManagerViewMode()
        {
            View view;
            return Enum.TryParse(LoadValue("FileManagerViewMode"), out view) ? view : View.Details;
        }

        public static void SetFileManagerViewMode(View viewShowMode) { SaveValue("FileManagerViewMode", viewShowMode.ToString()); }

        public static bool GetDefaultMicrophoneEnable() { return LoadBool("DefaultMicrophoneEnable", true); }
        public static void SetDefaultMicrophoneEnable(bool value) { SaveValue("DefaultMicrophoneEnable", value.ToString()); }

        public static bool GetDefaultSpeakerEnable() { return LoadBool("DefaultSpeakerEnable", true); }
        public static void SetDefaultSpeakerEnable(bool value) { SaveValue("DefaultSpeakerEnable", value.ToString()); }

        public static string GetIsFirstRunCast() { return LoadValue("IsFirstRunCast"); }
        public static void SetIsFirstRunCast(bool value) { SaveValue("IsFirstRunCast", value.ToString()); }

        public static string GetIsOnceWeekRunCast() { return LoadValue("IsOnceWeekRunCast"); }
        public static void SetIsOnceWeekRunCast(bool value) { SaveValue("IsOnceWeekRunCast", value.ToString()); }

        public static string GetIsTridDayRunCast() { return LoadValue("IsTridDayRunCast"); }
        public static void SetIsTridDayRunCast(bool value) { SaveValue("IsTridDayRunCast", value.ToString()); }
    }
}
