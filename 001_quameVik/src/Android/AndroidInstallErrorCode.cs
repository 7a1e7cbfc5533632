namespace quameVik.Android
{
    /// <summary>
    /// The android install error code.解析方式：解析返回值；pm 路径/目录 /路径
    /// </summary>
    public static class AndroidInstallErrorCode
    {
        /// <summary>
        /// INSTALL_FAILED_ALREADY_EXISTS="Attempt to re-install {0} without first uninstalling"
        ///                                A previous install of this app exists with a different signature
        ///                                than the newly installed version (either the first appeared on
        ///                                the device, or the newly installed one changed), and along with
        ///                                that the user has chosen to not remove the old install.  Uninstall
        ///                                the existing version before installing the new one.
        /// 未先卸载的情况下试图重新安装 com.XXX.xxx
        /// </summary>
        public static string INSTALL_FAILED_ALREADY_EXISTS
        {
            get
            {
                // Most properties here return their own name unchanged, so the value can be
                // compared directly against the failure token the package manager prints. The ones
                // that return a display message are the exception.
                return "INSTALL_FAILED_ALREADY_EXISTS";
            }
        }

        /// <summary>
        /// The install_ faile d_ invali d_ apk.
        /// INSTALL_FAILED_INVALID_APK="Invalid apk"
        /// 无效的 apk 文件
        /// </summary>
        public static string INSTALL_FAILED_INVALID_APK
        {
            get
            {
                // The returned code name matches the property name exactly. Renaming either one
                // breaks comparisons that rely on them being equal.
                return "INSTALL_FAILED_INVALID_APK";
            }
        }

        /// <summary>
        /// The install_ pars e_ faile d_ no t_ apk.
        /// INSTALL_PARSE_FAILED_NOT_APK="Upload Failed!"
        /// 不是 apk 文件
        /// </summary>
        public static string INSTALL_PARSE_FAILED_NOT_APK
        {
             get
            {
                // Unlike most entries, this one returns a Chinese message for display rather than
                // the code name. Comparing it against raw package manager output will therefore
                // never match.
                return "上传失败，apk文件打开错误!";
            }
        }

        /// <summary>
        /// The install_ faile d_ invali d_ uri.
        /// INSTALL_FAILED_INVALID_URI="Upload Failed!"
        /// </summary>
        public static string INSTALL_FAILED_INVALID_URI
        {
            get
            {
                // The code name is returned as is. Any friendly text for the user has to be
                // produced elsewhere.
                return "INSTALL_FAILED_INVALID_URI";
            }
        }

        /// <summary>
        ///  INSTALL_FAILED_INSUFFICIENT_STORAGE="Installation error: Insufficient storage"
        ///  安装失败 存储空间不足，空间不足
        /// </summary>
        public static string INSTALL_FAILED_INSUFFICIENT_STORAGE
        {
            get
            {
                // Returns the bare code name, with no message, so callers can match on it.
                return "INSTALL_FAILED_INSUFFICIENT_STORAGE";
            }
        }

        /// <summary>
        /// The install_ faile d_ duplicat e_ package.
        /// INSTALL_FAILED_DUPLICATE_PACKAGE="Installation error: Duplicate package name"
        /// </summary>
        public static string INSTALL_FAILED_DUPLICATE_PACKAGE
        {
            get
            {
                // Returns the bare code name, with no message, so callers can match on it.
                return "INSTALL_FAILED_DUPLICATE_PACKAGE";
            }
        }

        /// <summary>
        ///  INSTALL_FAILED_NO_SHARED_USER="Installation error: No shared user for requested shared user id"
        /// The install_ faile d_ n o_ shared_user.
        /// </summary>
        public static string INSTALL_FAILED_NO_SHARED_USER
        {
            get
            {
                return "INSTALL_FAILED_NO_SHARED_USER";
            }
        }

        /// <summary>
        /// The install_ faile d_ updat e_ incompatible.
        /// INSTALL_FAILED_UPDATE_INCOMPATIBLE="Installation error: Package {0} signatures do not match the previously installed version; ignoring!"
        /// </summary>
        public static string INSTALL_FAILED_UPDATE_INCOMPATIBLE
        {
            get
            {
                // Returns the code name only. The signature-mismatch text in the summary is not
                // produced here.
                return "INSTALL_FAILED_UPDATE_INCOMPATIBLE";
            }
        }

        /// <summary>
        /// The install_ faile d_ shared_ use r_ incompatible.
        /// INSTALL_FAILED_SHARED_USER_INCOMPATIBLE="Installation error: Package {0} requests shared user {1} but already installed for other packages"
        /// </summary>
        public static string INSTALL_FAILED_SHARED_USER_INCOMPATIBLE
        {
            get
            {
                return "INSTALL_FAILED_SHARED_USER_INCOMPATIBLE";
            }
        }

        /// <summary>
        /// The install_ faile d_ missin g_ shared_ library.
        /// INSTALL_FAILED_MISSING_SHARED_LIBRARY="Installation error: Package {0} requires unavailable shared library {1}; ignoring!"
        /// </summary>
        public static string INSTALL_FAILED_MISSING_SHARED_LIBRARY
        {
            get
            {
                return "INSTALL_FAILED_MISSING_SHARED_LIBRARY";
            }
        }

        /// <summary>
        /// The install_ faile d_ replac e_ couldn t_ delete.
        /// 包已经安装替换包时不能删除原安装文件
        /// </summary>
        public static string INSTALL_FAILED_REPLACE_COULDNT_DELETE
        {
            get
            {
                // Returns the code name only. No message is provided for this code.
                return "INSTALL_FAILED_REPLACE_COULDNT_DELETE";
            }
        }

        /// <summary>
        /// The install_ faile d_ dexopt.
        /// INSTALL_FAILED_DEXOPT="Installation error: Dexopt error"
        /// 解析包中的 dex 文件时出现了问题，通常因为 classes.dex 是无效的
        /// </summary>
        public static string INSTALL_FAILED_DEXOPT
        {
            get
            {
                return "INSTALL_FAILED_DEXOPT";
            }
        }

        /// <summary>
        /// The install_ faile d_ older_ sdk.
        /// </summary>
        public static string INSTALL_FAILED_OLDER_SDK
        {
            get
            {
                // Returns the code name only. This entry has no friendly text at all.
                return "INSTALL_FAILED_OLDER_SDK";
            }
        }

        /// <summary>
        /// The install_ faile d_ conflictin g_ provider.
        /// INSTALL_FAILED_CONFLICTING_PROVIDER="Installation error: Existing package {0} already declares provider {1}"
        /// 现有包 已经声明了提供者
        /// </summary>
        public static string INSTALL_FAILED_CONFLICTING_PROVIDER
        {
            get
            {
                return "INSTALL_FAILED_CONFLICTING_PROVIDER";
            }
        }

        /// <summary>
        /// The install_ faile d_ newe r_ sdk.
        /// INSTALL_FAILED_NEWER_SDK="Installation error: Package {0} requires newer sdk"
        /// 软件包需要更新的sdk 版本
        /// </summary>
        public static string INSTALL_FAILED_NEWER_SDK
        {
            get
            {
                return "INSTALL_FAILED_NEWER_SDK";
            }
        }

        /// <summary>
        /// The install_ faile d_ tes t_ only.
        /// INSTALL_FAILED_TEST_ONLY="Installation error: Package {0} is test-only and can not be installed"
        /// 软件包是仅供测试使用编译的
        /// </summary>
        public static string INSTALL_FAILED_TEST_ONLY
        {
            get
            {
                return "INSTALL_FAILED_TEST_ONLY";
            }
        }

        /// <summary>
        /// INSTALL_FAILED_CPU_ABI_INCOMPATIBLE="Installation error: Package {0} contains native code, but none that is compatible with device's CPU_ABI {1}"
        /// </summary>
        public static string INSTALL_FAILED_CPU_ABI_INCOMPATIBLE
        {
            get
            {
                // Returns the code name only. The placeholders in the summary text are never
                // filled by this class.
                return "INSTALL_FAILED_CPU_ABI_INCOMPATIBLE";
            }
        }

        /// <summary>
        /// The install_ faile d_ missin g_ feature.
        /// INSTALL_FAILED_MISSING_FEATURE="Installation error: Package {0} requires feature {1}"
        /// 包配置的 uses-feature 中没有包含的默认硬件特性
        /// </summary>
        public static string INSTALL_FAILED_MISSING_FEATURE
        {
            get
            {
                return "INSTALL_FAILED_MISSING_FEATURE";
            }
        }

        /// <summary>
        /// The install_ faile d_ container_ error.
        /// INSTALL_FAILED_CONTAINER_ERROR="Installation error: Failed to install {0} on SD card; unknown error"
        ///  安装文件失败
        /// </summary>
        public static string INSTALL_FAILED_CONTAINER_ERROR
        {
            get
            {
                return "INSTALL_FAILED_CONTAINER_ERROR";
            }
        }

        /// <summary>
        /// The install_ faile d_ invali d_ install_ location.
        /// INSTALL_FAILED_INVALID_INSTALL_LOCATION="Installation error: Package {0} specified installation location {1} but is {2}"
        /// 软件包选择了无效的安装位置
        /// </summary>
        public static string INSTALL_FAILED_INVALID_INSTALL_LOCATION
        {
            get
            {
                return "INSTALL_FAILED_INVALID_INSTALL_LOCATION";
            }
        }

        /// <summary>
        /// The install_ faile d_ medi a_ unavailable.
        /// INSTALL_FAILED_MEDIA_UNAVAILABLE="Installation error: Failed to install {0}; SD card unavailable"
        /// 不安装文件 由于SD 卡不可用
        /// </summary>
        public static string INSTALL_FAILED_MEDIA_UNAVAILABLE
        {
            get
            {
                return "INSTALL_FAILED_MEDIA_UNAVAILABLE";
            }
        }

        /// <summary>
        /// The install_ faile d_ verificatio n_ timeout.
        /// INSTALL_FAILED_VERIFICATION_TIMEOUT="Installation error: Package {0} verification timed out"
        /// 软件包验证超时
        /// </summary>
        public static string INSTALL_FAILED_VERIFICATION_TIMEOUT
        {
            get
            {
                return "INSTALL_FAILED_VERIFICATION_TIMEOUT";
            }
        }

        /// <summary>
        /// The install_ faile d_ packag e_ changed.
        /// INSTALL_FAILED_PACKAGE_CHANGED="Installation error: Package {0} under content URI {1} changed when visited"
        /// 在校验时软件包已经被改变了
        /// </summary>
        public static string INSTALL_FAILED_PACKAGE_CHANGED
        {
            get
            {
                return "INSTALL_FAILED_PACKAGE_CHANGED";
            }
        }

        /// <summary>
        /// The install_ faile d_ versio n_ downgrade.
        /// INSTALL_FAILED_VERSION_DOWNGRADE="Installation error: Downgrade from {0} to {1} detected"
        /// 软件包的版本降级
        /// </summary>
        public static string INSTALL_FAILED_VERSION_DOWNGRADE
        {
            get
            {
                return "INSTALL_FAILED_VERSION_DOWNGRADE";
            }
        }

        /// <summary>
        /// The install_ pars e_ faile d_ inconsistent_ certificates.
        /// INSTALL_PARSE_FAILED_INCONSISTENT_CERTIFICATES="Upload Failed!"
        /// 新数据包的证书和已安装的证书不一致，可以先将手机上的相同包名App卸载后再进行安装，
        /// 注意：卸载时请备份好您的数据
        /// </summary>
        public static string INSTALL_PARSE_FAILED_INCONSISTENT_CERTIFICATES
        {
            get
            {
                // This entry returns a Chinese message for display instead of its code name. It
                // cannot be used as a token to search for in package manager output.
                return "存在相同包名且签名相同，需卸载手机上的同名application后再进行安装!";
            }
        }

        /// <summary>
        /// The install_ faile d_ n o_ certificates.
        /// INSTALL_FAILED_NO_CERTIFICATES="Failed to install, please check your mobile sd card!"
        /// 软件包未签名
        /// </summary>
        public static string INSTALL_FAILED_NO_CERTIFICATES
        {
            get
            {
                // This entry returns a Chinese message for display instead of its code name. It
                // cannot be used as a token to search for in package manager output.
                return "获取程序签名错误失败，有可能是sd卡不可用!";
            }
        }

        /// <summary>
        /// The install_ pars e_ faile d_ certificat e_ encoding.
        /// INSTALL_PARSE_FAILED_CERTIFICATE_ENCODING="Upload Failed!"
        /// </summary>
        public static string INSTALL_PARSE_FAILED_CERTIFICATE_ENCODING
        {
            get
            {
                return "INSTALL_PARSE_FAILED_CERTIFICATE_ENCODING";
            }
        }

        /// <summary>
        /// The install_ faile d_ ui d_ changed.
        /// INSTALL_FAILED_UID_CHANGED="Installation error: Package {0} specified UID {1} but found UID {2}"
        /// 软件包　UID 错误.
        /// </summary>
        public static string INSTALL_FAILED_UID_CHANGED
        {
            get
            {
                return "INSTALL_FAILED_UID_CHANGED";
            }
        }

        /// <summary>
        /// The install_ faile d_ interna l_ error.
        /// INSTALL_FAILED_INTERNAL_ERROR="Installation error: Unknown failure"
        /// </summary>
        public static string INSTALL_FAILED_INTERNAL_ERROR
        {
            get
            {
                return "INSTALL_FAILED_INTERNAL_ERROR";
            }
        }

        /// <summary>
        /// The install_ faile d_ unknown message.
        /// INSTALL_FAILED_UNKNOW_MESSAGE="Install Failed!"
        /// </summary>
        public static string INSTALL_FAILED_UNKNOW_MESSAGE
        {
            get
            {
                // This entry returns a Chinese message for display instead of its code name. It is
                // not a package manager token.
                return "安装失败!";
            }
        }

        /// <summary>
        /// The install_ faile d_ uploa d_ failed.
        /// INSTALL_FAILED_UPLOAD_FAILED="Upload Failed!"
        /// </summary>
        public static string INSTALL_FAILED_UPLOAD_FAILED
        {
            get
            {
                return "INSTALL_FAILED_UPLOAD_FAILED";
            }
        }

        /// <summary>
        /// The ins a l_ faile d_ canceled_ b y_ user.
        /// INSTAL_FAILED_CANCELED_BY_USER="You have canceled this operation"
        /// </summary>
        public static string INSTAL_FAILED_CANCELED_BY_USER
        {
            get
            {
                // The returned string keeps the same spelling as the property name. Both must stay
                // identical for comparisons to hold.
                return "INSTAL_FAILED_CANCELED_BY_USER";
            }
        }

        /// <summary>
        /// The install_ pars e_ faile d_ bad_ manifest.
        /// INSTALL_PARSE_FAILED_BAD_MANIFEST="Installation error: Parse error when parsing manifest"
        /// The package file invalid.
        /// </summary>
        public static string INSTALL_PARSE_FAILED_BAD_MANIFEST
        {
            get
            {
                return "INSTALL_PARSE_FAILED_BAD_MANIFEST";
            }
        }

        /// <summary>
        /// The install_ faile d_ unknow n_ sources.
        /// INSTALL_FAILED_UNKNOWN_SOURCES="This application is not detected, please click on the detection once again."
        /// </summary>
        public static string INSTALL_FAILED_UNKNOWN_SOURCES
        {
            get
            {
                // Returns the code name only. The summary's text is not produced by this class.
                return "INSTALL_FAILED_UNKNOWN_SOURCES";
            }
        }
    }
}
