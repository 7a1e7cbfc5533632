using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// The members of AirUser that the settings, the token refresh and the login helpers use: the
    /// saved sign-in of a user, its tokens and the JSON keys its parsers read.
    /// </summary>
    public partial class AirUser
    {
        /// <summary>
        /// Users signed in on this PC, kept for the recent-session list.
        /// </summary>
        public static List<AirUser> UserList = new List<AirUser>();

        public string Email;
        public long ExpiredTime;
        public long RefreshTokenExpiredTime;
        public SoldeLiaLoginType LoginType = SoldeLiaLoginType.account;
        public JwtSet Jwt = new JwtSet();

        public int DeviceCount
        {
            get { return Devices.Count; }
        }

        /// <summary>
        /// The JSON keys of the user record; the statistics codes of the same name stay in the
        /// enum quameVik.Android.AirModelKey. The token keys are the ones JwtInfo writes.
        /// </summary>
        internal static class AirModelKey
        {
            public const string RESULT = "result";
            public const string SUBRESULT = "subresult";
            public const string USER_NICKNAME = "nickname";
            public const string USER_NAME = "name";
            public const string DEVICEID = "deviceid";
            public const string COUNTRY = "country";
            public const string READ_NEW = "read_new";
            public const string TOTALDATAFLOW = "total_dataflow";
            public const string USEDDATAFLOW = "used_dataflow";
            public const string DATAFLOW_REFRESHDAYS = "dataflow_refreshdays";
            public const string ACCOUNT_TYPE = "account_type";
            public const string USER_JWT_TOKEN = JwtInfo.JTOKEN;
            public const string USER_JWT_TOKEN_EXPIRE = JwtInfo.JTOKEN_EXPIRED;
            public const string USER_JWT_REFRESH_TOKEN = JwtInfo.JREFRESHTOKEN;
            public const string USER_JWT_REFRESH_TOKEN_EXPIRE = JwtInfo.JREFRESH_TOKEN_EXPIRED;
        }
    }
}
