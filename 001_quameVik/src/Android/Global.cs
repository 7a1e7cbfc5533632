using System.Globalization;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>Facts about this program and its signed-in user that go into server requests.</summary>
    public static class Global
    {
        /// <summary>The signed-in account and the channel this copy was installed from.</summary>
        public class UserInfo
        {
            public string UserID { get; set; }
            public int Channel { get; set; }
        }

        public static UserInfo CurrentUserInfo
        {
            get
            {
                int intChannel;
                int.TryParse(Common.GetChannelID(), out intChannel);
                return new UserInfo() { UserID = AirSetting.AccountID, Channel = intChannel };
            }
        }

        /// <summary>The user id of the phone session the request is made for.</summary>
        public static string MobilesessionUserId { get; set; }

        /// <summary>Two-letter code of the interface language, e.g. "en".</summary>
        public static string UILanguageShortString
        {
            get { return CultureInfo.CurrentUICulture.TwoLetterISOLanguageName; }
        }

        public static string ProductVersion
        {
            get { return Application.ProductVersion; }
        }

        /// <summary>This computer's unique id.</summary>
        public static string UUID
        {
            get { return AirHelper.GetUniqueID(); }
        }
    }
}
