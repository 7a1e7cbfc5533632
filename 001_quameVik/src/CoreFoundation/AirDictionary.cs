using System;
using System.IO;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Fixed values of the phone link: URL punctuation and parameter names, language codes, the
    /// phone app versions from which a feature is there, and the program's modes.
    /// The cloud client's id, secret and salt are opaque tokens that the server stand-in knows.
    /// </summary>
    public static class AirDictionary
    {
        public const string QMARK = "?";
        public const string AMARK = "&";
        public const string EQ = "=";
        public const string UID = "uid";
        public const string MACKEY = "mac";
        public const string OSV = "osv";
        public const string OSD = "osd";
        public const string VERSION = "version";
        public const string DEVICE_TYPE = "pc";
        public const string PHONE_DIRECTORY_SEPERATOR = "/";
        public const string HashAlgorithmName = "MD5";
        public const string JSON_RESULT = "result";
        public const int RESULT_SUCCESS = 1;
        public const int CHECK_ALERT_LOGIN_COUNT = 3;
        /// <summary>The expiry ("e=") of a link that never expires.</summary>
        public const string STR_BIG_NUMBER = "9999999999";
        public const string SupportLoginTwoFactor = "&support_two_factor=1";

        public const string CloudClientID = "CloudClientID";
        public const string CloudSecret = "CloudSecret";
        public const string CloudSalt = "CloudSalt";

        public const string STR_EN_WEB_ZIP_NAME = "web_en.zip";
        public const string STR_ZH_WEB_ZIP_NAME = "web_zh.zip";
        public const string STR_HANT_WEB_ZIP_NAME = "web_hant.zip";

        public const string Language_En = "en";
        public const string Language_ZhHans = "zh-CN";
        public const string Language_ZhHant = "zh-TW";
        public const string Language_Jp = "ja";
        public const string Language_Kr = "ko";
        public const string Language_Ru = "ru";
        public const string Language_Es = "es";
        public const string Language_De = "de";
        public const string Language_Ar = "ar";
        public const string Language_fr = "fr";
        public const string Language_pt = "pt";

        // Phone app version codes from which a feature is there (or, for GTANDROID_*, below which an old behaviour applies).
        public const int VERSION_NUMBER = 30000;
        public const int VERSION_NUMBER_3000 = 3000;
        public const int GTANDROID_4241 = 4241;
        public const int VERSION_NUMBER_SUPPORT_BIGI_4245 = 4245;
        public const int VERSION_NUMBER_SUPPORT_BIGI_4251 = 4251;
        public const int GTANDROID_10_MG = 30000;
        public const int MIN_ANDROID_AIR_MIRROR_SUPPORT_QUALITY = 30000;
        public const int MIN_ANDROID_VERSION_SUPPORT_TASK_LIST = 30000;
        public const int REMOTE_CONTROL_VERSION_CODE_V_ONE_SUPORT = 1;
        public const int VERSION_NAMBER_SUPPORT_CONTROL_ANDROID = 4;
        public const int VERSION_NUMBER_AIRDROID_HIGHER_KITKAT = 30000;
        public const int VERSION_NUMBER_AIR_MIRROR_SUPPORT_WSS_DEFAULT = 30000;
        public const int VERSION_NUMBER_CAST = 30000;
        public const int VERSION_NUMBER_LOLLIPOP_TAKESCREENSHORT = 30000;
        public const int VERSION_NUMBER_NOT_ROOT_REQUIRE = 30000;
        public const int VERSION_NUMBER_NOT_ROOT_REQUIRE_DANGER = 29999;
        public const int VERSION_NUMBER_REQUEST_ENCRYPT = 30000;
        public const int VERSION_NUMBER_SUPPORT_AIR_CLOUD = 30000;
        public const int VERSION_NUMBER_SUPPORT_AIR_IME = 30000;
        public const int VERSION_NUMBER_SUPPORT_CAMERA = 30000;
        public const int VERSION_NUMBER_SUPPORT_CLEAR_NOTIFY = 30000;
        public const int VERSION_NUMBER_SUPPORT_CLEAR_UNREAD_SMS = 30000;
        public const int VERSION_NUMBER_SUPPORT_CLIP_MD5 = 30000;
        public const int VERSION_NUMBER_SUPPORT_FILTER_AIR_MIRROR = 30000;
        public const int VERSION_NUMBER_SUPPORT_FORCE_OVERWRIT = 30000;
        public const int VERSION_NUMBER_SUPPORT_MGBLACK_EDIT = 30000;
        public const int VERSION_NUMBER_SUPPORT_NEW_AIR_MIRROR = 30000;
        public const int VERSION_NUMBER_SUPPORT_NEW_ENCRY_ARIDROID = 30000;
        public const int VERSION_NUMBER_SUPPORT_RECV_IMAGE_BROADCAST = 30000;
        public const int VERSION_NUMBER_SUPPORT_REMOTE_CONTROL = 30000;
        public const int VERSION_NUMBER_SUPPORT_ROTATION = 1;
        public const int VERSION_NUMBER_SUPPORT_UPDATE_AIRDROID = 30000;
        public const int VERSION_NUMBER_SUPPORT_VNC_MORE_LOLLIPOP = 30000;
        public const int VERSION_NUMBER_VCS_CAMERA = 1;
        public const int VERSION_NUMBER_WEBRTC_BIZDAEMON = 1;

        private static string _currentLanguage = Language_En;

        /// <summary>The language of the interface, one of the Language_* codes.</summary>
        public static string CurrentLanguage
        {
            get { return _currentLanguage; }
            set { _currentLanguage = string.IsNullOrEmpty(value) ? Language_En : value; }
        }

        /// <summary>The captcha id and answer of the next sign-in, when the server asked for one.</summary>
        public static string LoginCaptchaId { get; set; } = string.Empty;

        public static string LoginCaptcha { get; set; } = string.Empty;

        /// <summary>"|win7|", "|win8|", "|win10|" on those systems; "|" + platform + "|" elsewhere.</summary>
        public static string OS_VERSIONS
        {
            get
            {
                OperatingSystem os = Environment.OSVersion;
                if (os.Platform != PlatformID.Win32NT)
                    return "|" + os.Platform.ToString().ToLowerInvariant() + "|";
                Version v = os.Version;
                if (v.Major >= 10)
                    return "|win10|";
                if (v.Major == 6 && v.Minor >= 2)
                    return "|win8|";
                return "|win7|";
            }
        }

        public static string GetUserAgent()
        {
            return string.Format("{0}/{1} ({2})", Application.ProductName, Application.ProductVersion, Environment.OSVersion.VersionString);
        }

        /// <summary>On when a file named "develop" is in the program's data folder.</summary>
        public static bool IsDevelopMode()
        {
            return File.Exists(Path.Combine(Folder.ApplicationDataFolder, "develop"));
        }

        /// <summary>On when a file named "testmode" is in the program's data folder.</summary>
        public static bool IsTestMode()
        {
            return File.Exists(Path.Combine(Folder.ApplicationDataFolder, "testmode"));
        }
    }
}
