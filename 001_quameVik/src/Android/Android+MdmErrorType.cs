using System.Linq;
using System.Runtime.InteropServices;

namespace quameVik.Android
{
    /// <summary> MDM 设备信息结构体 </summary>
    public struct MANAGEMENT_SERVICE_INFO
    {
        /// <summary>
        /// Both fields marshal as pointers to null-terminated UTF-16 strings, and the struct is
        /// sequential, so the field order must match the native one.
        /// </summary>
        [MarshalAs(UnmanagedType.LPWStr)]
        /// <summary> MDM服务的URI </summary>
        public string pszMDMServiceUri;
        [MarshalAs(UnmanagedType.LPWStr)]
        /// <summary> 认证服务的URI </summary>
        public string pszAuthenticationUri;
    }

    /// <summary>
    /// Mdm错误码
    /// </summary>
    public enum MdmErrorType
    {
        /// <summary>
        /// None is -1, outside the result range; Successs is 0 and the errors follow implicitly
        /// from 1 to 10, so inserting or reordering members changes their numbers.
        /// </summary>
        None = -1,
        /// <summary>
        /// 没有错误
        /// </summary>
        Successs = 0,
        /// <summary>
        /// 存在管理程序
        /// </summary>
        ErrorOfExistMDM,
        /// <summary>
        /// 取消MDM出错
        /// </summary>
        ErrorOfUnenrollmentMDM,
        /// <summary>
        /// 允许用户手动取消注册设备出错
        /// </summary>
        ErrorOfSetAllowManualMDMUnenrollment,
        /// <summary>
        /// 允许用户手动注册设备出错
        /// </summary>
        ErrorOfSetAllowManualMDMEnrollment,
        /// <summary>
        /// 取消设备管理出错
        /// </summary>
        ErrorOfUnregisterDeviceWithManagement,
        /// <summary>
        /// 取消设备管理 取消的注册账户不存在
        /// </summary>
        ErrorOfUnregisterDeviceWithManagementEnrollmentID,
        /// <summary>
        /// 取消设备管理 取消的注册账户状态异常
        /// </summary>
        ErrorOfUnregisterDeviceWithManagementEnrollmentState,
        /// <summary>
        /// 取消注册失败
        /// </summary>
        ErrorOfIsDeviceRegisteredWithManagement,
        /// <summary>
        /// 获取设备管理配置信息失败
        /// </summary>
        ErrorOfDiscoverManagementServiceEx,
        /// <summary>
        /// 设备管理配置失败
        /// </summary>
        ErrorOfRegisterDeviceWithManagement
    }

    /// <summary>
    /// Win端MDM 返回的HResult 错误码转换成对应的 Error Code
    /// </summary>
    public enum MdmRegCode : uint
    {
        /// <summary>
        /// Backed by uint because failure HRESULTs have bit 31 set; an int HResult such as
        /// -2145845247 must be cast unchecked to uint, giving 0x80190001, before comparing.
        /// </summary>
        ERROR_SUCCESS = 0,
        /// <summary>
        /// 0x8007065D is Win32 error 1629 (0x65D) wrapped in facility 7, the form
        /// HRESULT_FROM_WIN32 produces.
        /// </summary>
        E_DATATYPE_MISMATCH = 0x8007065D,
        /// <summary>
        /// Each MREGISTER and MENROLL pair here shares its low 16 bits and differs only in
        /// facility, 0x1A against 0x19, so compare the full value.
        /// </summary>
        MREGISTER_E_DEVICE_MESSAGE_FORMAT_ERROR = 0x801A0001,
        MENROLL_E_DEVICE_MESSAGE_FORMAT_ERROR = 0x80190001,
        MREGISTER_E_DEVICE_AUTHENTICATION_ERROR = 0x801A0002,
        MENROLL_E_DEVICE_AUTHENTICATION_ERROR = 0x80190002,
        MREGISTER_E_DEVICE_AUTHORIZATION_ERROR = 0x801A0003,
        MENROLL_E_DEVICE_AUTHORIZATION_ERROR = 0x80190003,
        MREGISTER_E_DEVICE_CERTIFCATEREQUEST_ERROR = 0x801A0004,
        MENROLL_E_DEVICE_CERTIFCATEREQUEST_ERROR = 0x80190004,
        MREGISTER_E_DEVICE_CONFIGMGRSERVER_ERROR = 0x801A0005,
        MENROLL_E_DEVICE_CONFIGMGRSERVER_ERROR = 0x80190005,
        MREGISTER_E_DEVICE_INTERNALSERVICE_ERROR = 0x801A0006,
        MENROLL_E_DEVICE_INTERNALSERVICE_ERROR = 0x80190006,
        MREGISTER_E_DEVICE_INVALIDSECURITY_ERROR = 0x801A0007,
        MENROLL_E_DEVICE_INVALIDSECURITY_ERROR = 0x80190007,
        MREGISTER_E_DEVICE_UNKNOWN_ERROR = 0x801A0008,
        MENROLL_E_DEVICE_UNKNOWN_ERROR = 0x80190008,
        MREGISTER_E_REGISTRATION_IN_PROGRESS = 0x801A0009,
        MENROLL_E_ENROLLMENT_IN_PROGRESS = 0x80190009,
        MREGISTER_E_DEVICE_ALREADY_REGISTERED = 0x8007065D,
        MENROLL_E_DEVICE_ALREADY_ENROLLED = 0x8019000A,
        MREGISTER_E_DEVICE_NOT_REGISTERED = 0x801A000B,
        MENROLL_E_DEVICE_NOT_ENROLLED = 0x8019000B,
        MREGISTER_E_DISCOVERY_REDIRECTED = 0x801A000C,
        MREGISTER_E_DEVICE_NOT_AD_REGISTERED_ERROR = 0x801A000D,
        MENROLL_E_DISCOVERY_SEC_CERT_DATE_INVALID = 0x8019000D,
        MREGISTER_E_DISCOVERY_FAILED = 0x801A000E,
        MENROLL_E_PASSWORD_NEEDED = 0x8019000E, // using WAB
        MENROLL_E_WAB_ERROR = 0x8019000F, // using WAB
        MENROLL_E_CONNECTIVITY = 0x80190010, // Could not connect to the server; try again later
        /// <summary>
        /// Bit 31 is clear, so this is a success code: as a signed int it is positive and passes
        /// any hr &gt;= 0 success check.
        /// </summary>
        MENROLL_S_ENROLLMENT_SUSPENDED = 0x180011, //** Success but server pending admin review due to mam stamp
        MENROLL_E_INVALIDSSLCERT = 0x80190012, //# remote server provided an invalid certificate
        MENROLL_E_DEVICECAPREACHED = 0x80190013, //# user has exceeded device enrollment limit OR ASP server health is too low
        MENROLL_E_DEVICENOTSUPPORTED = 0x80190014, //# Device is blocked from mdm enrollment either by remote policy or by local GP  CSP policy selected on the mdm server.  
        MENROLL_E_NOTSUPPORTED = 0x80190015, //# login type is not supported either by device or server
        MREGISTER_E_NOTELIGIBLETORENEW = 0x80190016, //## not eligible to renew the mdm certificate
        MENROLL_E_INMAINTENANCE = 0x80190017, //## server is in maintenance mode
        MENROLL_E_USERLICENSE = 0x80190018, //## error with azure license
        MENROLL_E_ENROLLMENTDATAINVALID = 0x80190019, //## AAD join is needed as prereq for MDM enrollment. Most likely a new device
        MENROLL_E_INSECUREREDIRECT = 0x8019001A, //### remote server had a http request redirect to https request
        MENROLL_E_PLATFORM_WRONG_STATE = 0x8019001B, //!!!! Platform error 
        MENROLL_E_PLATFORM_LICENSE_ERROR = 0x8019001C,
        MENROLL_E_PLATFORM_UNKNOWN_ERROR = 0x8019001D,
        MENROLL_E_PROV_CSP_CERTSTORE = 0x8019001E, //$$$ Device CSP error 
        MENROLL_E_PROV_CSP_W7 = 0x8019001F,
        MENROLL_E_PROV_CSP_DMCLIENT = 0x80190020,
        MENROLL_E_PROV_CSP_PFW = 0x80190021,
        MENROLL_E_PROV_CSP_MISC = 0x80190022,
        MENROLL_E_PROV_UNKNOWN = 0x80190023, //$$ Device provisioning error
        MENROLL_E_PROV_SSLCERTNOTFOUND = 0x80190024,
        MENROLL_E_PROV_CSP_APPMGMT = 0x80190025,
        MENROLL_E_DEVICE_MANAGEMENT_BLOCKED = 0x80190026,
        MENROLL_E_CERTPOLICY_PRIVATEKEYCREATION_FAILED = 0x80190027, //Private key and CSR creation required to succeed to renew mdm certificate i.e, windows wifi profile CSP cannot be created
        MENROLL_E_CERTAUTH_FAILED_TO_FIND_CERT = 0x80190028, //The cert renewal request was signed with an incorrect client cert or client cert could not be found in the cert store
        MENROLL_E_EMPTY_MESSAGE = 0x80190029,
        MENROLL_E_USER_CANCELED = 0x80190030,
        MENROLL_E_MDM_NOT_CONFIGURED = 0x80190031,
    }
}
