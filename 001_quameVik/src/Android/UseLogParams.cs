/*
 * Carries one usage-log record as a mutable bag of values: the operation and its status, user and
 * device identity, OS and app versions, screen-casting and root details, timing, and safety-mode
 * state. Callers must supply eighteen strings through the only constructor, then may set the five
 * remaining values through properties. Every property reads and writes its backing field directly
 * with no checks, except HasUseSafetyMode, whose setter behaves differently.
 */
namespace quameVik.Android
{
    public class UseLogParams
    {
        private string strType;//操作类型
        private string strUserId;//用户id
        private string strPhoneModel;//型号
        private string strPhoneDeviceId;//序列号
        private string strMail;//邮箱
        private string strStepCode;//安全步骤错误码
        private string strClientErr;//客户端异常参数
        private string strIsRemote;//是否不是投屏调用
        private string strPhoneOsVersion;//Android版本
        private string strPhoneAppVersion;//手机只能助手版本号字段
        private string strGuid;//子窗口投屏id
        private string strRootState;//Root状态
        private string strVncType;//投屏库类型，VNC PAULIY
        private string strSpentTime;//耗时
        private string strManu;//生产厂家
        private string strLinkResult;//关联账户开关
        private string strEventTime;//操作时间
        private string strStatus;//操作状态
        /// <summary>
        /// lngUseTime and the four fields below it have no constructor parameter, so a new instance
        /// starts with 0, null, false, false and 0 until their properties are assigned.
        /// </summary>
        private long lngUseTime;//设备在线时长
        private string strSessionGuid;//当前设备的投屏ID
        private bool blnAccessiblityEnable;//当前Accessblity开关状态
        private bool blnHasUseSafetyMode;//是否使用安全模式
        private int intSafetyModeExceptionCount;//使用安全模式的计数

        /// <summary>
        /// Parameter order differs from field declaration order: strStatus comes second, right
        /// after strType, so swapping those two arguments still compiles because both are strings.
        /// Every argument is stored as given, including null or empty strings.
        /// </summary>
        public UseLogParams(string strType, string strStatus, string strUserID, string strPhoneModel, string strPhoneDeviceID, string strMail,
        string strStepCode, string strClientErr, string strIsRemote, string strPhoneOSVersion, string strPhoneAppVersion, string strGuid,
        string strRootState, string strVncType, string strSpentTime, string strManu, string strLinkResult, string strEventTime)
        {
            this.strType = strType;
            this.strStatus = strStatus;
            this.strUserId = strUserID;
            this.strPhoneModel = strPhoneModel;
            this.strPhoneDeviceId = strPhoneDeviceID;
            this.strMail = strMail;
            this.strStepCode = strStepCode;
            this.strClientErr = strClientErr;
            this.strIsRemote = strIsRemote;
            this.strPhoneOsVersion = strPhoneOSVersion;
            this.strPhoneAppVersion = strPhoneAppVersion;
            this.strGuid = strGuid;
            this.strRootState = strRootState;
            this.strVncType = strVncType;
            this.strSpentTime = strSpentTime;
            this.strManu = strManu;
            this.strLinkResult = strLinkResult;
            this.strEventTime = strEventTime;
        }

        /// <summary>
        /// The string properties from here through StrStatus are direct pass-throughs; reading
        /// returns exactly what the constructor or the last setter stored, which may be null.
        /// </summary>
        public string StrType
        {
            get
            {
                return strType;
            }
            set
            {
                strType = value;
            }
        }

        public string StrUserId
        {
            get
            {
                return strUserId;
            }
            set
            {
                strUserId = value;
            }
        }

        public string StrPhoneModel
        {
            get
            {
                return strPhoneModel;
            }
            set
            {
                strPhoneModel = value;
            }
        }

        public string StrPhoneDeviceId
        {
            get
            {
                return strPhoneDeviceId;
            }
            set
            {
                strPhoneDeviceId = value;
            }
        }

        public string StrMail
        {
            get
            {
                return strMail;
            }
            set
            {
                strMail = value;
            }
        }

        public string StrStepCode
        {
            get
            {
                return strStepCode;
            }
            set
            {
                strStepCode = value;
            }
        }
        public string StrClientErr
        {
            get
            {
                return strClientErr;
            }
            set
            {
                strClientErr = value;
            }
        }

        public string StrIsRemote
        {
            get
            {
                return strIsRemote;
            }
            set
            {
                strIsRemote = value;
            }
        }

        public string StrPhoneOsVersion
        {
            get
            {
                return strPhoneOsVersion;
            }
            set
            {
                strPhoneOsVersion = value;
            }
        }

        public string StrPhoneAppVersion
        {
            get
            {
                return strPhoneAppVersion;
            }
            set
            {
                strPhoneAppVersion = value;
            }
        }

        public string StrGuid
        {
            get
            {
                return strGuid;
            }
            set
            {
                strGuid = value;
            }
        }


        /// <summary>
        /// StrRootState and StrVncType are strings rather than enums, so any text is accepted and
        /// no list of allowed values is enforced here.
        /// </summary>
        public string StrRootState
        {
            get
            {
                return strRootState;
            }
            set
            {
                strRootState = value;
            }
        }
        public string StrVncType
        {
            get
            {
                return strVncType;
            }
            set
            {
                strVncType = value;
            }
        }

        /// <summary>
        /// StrSpentTime is held as text, unlike UseTime, which is a long; any conversion to or from
        /// numbers is left to the caller.
        /// </summary>
        public string StrSpentTime
        {
            get
            {
                return strSpentTime;
            }
            set
            {
                strSpentTime = value;
            }
        }

        public string StrManu
        {
            get
            {
                return strManu;
            }
            set
            {
                strManu = value;
            }
        }

        public string StrLinkResult
        {
            get
            {
                return strLinkResult;
            }
            set
            {
                strLinkResult = value;
            }
        }

        public string StrEventTime
        {
            get
            {
                return strEventTime;
            }
            set
            {
                strEventTime = value;
            }
        }

        public string StrStatus
        {
            get
            {
                return strStatus;
            }
            set
            {
                strStatus = value;
            }
        }

        /// <summary>
        /// The property name drops the lng prefix of its field; this is the only 64-bit value in
        /// the record and it defaults to 0.
        /// </summary>
        public long UseTime
        {
            get
            {
                return lngUseTime;
            }
            set
            {
                lngUseTime = value;
            }
        }


        /// <summary>
        /// SessionGuid and StrGuid are separate fields: StrGuid is filled by the constructor, while
        /// SessionGuid stays null until this setter runs.
        /// </summary>
        public string SessionGuid
        {
            get
            {
                return strSessionGuid;
            }
            set
            {
                strSessionGuid = value;
            }
        }

        /// <summary>
        /// Defaults to false; the property name keeps the field's spelling, so renaming it would
        /// change the public member that callers bind to.
        /// </summary>
        public bool AccessiblityEnable
        {
            get
            {
                return blnAccessiblityEnable;
            }
            set
            {
                blnAccessiblityEnable = value;
            }
        }

        /// <summary>
        /// The setter ignores the assigned value and always stores true, so assigning false has no
        /// effect and, once set, the flag stays true for the life of the object; only a fresh
        /// instance starts at false.
        /// </summary>
        public bool HasUseSafetyMode
        {
            set
            {
                blnHasUseSafetyMode = true;
            }
            get
            {
                return blnHasUseSafetyMode;
            }
        }
        /// <summary>
        /// A plain int counter with no bounds check; it starts at 0, accepts negative values and is
        /// not incremented anywhere in this class, so callers must set the new total themselves.
        /// </summary>
        public int SafetyModeExceptionCount
        {
            set
            {
                intSafetyModeExceptionCount = value;
            }
            get
            {
                return intSafetyModeExceptionCount;
            }
        }
    }
}
