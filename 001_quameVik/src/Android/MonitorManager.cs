/*
 * Defines plain data holders for the Android module, with no logic linking them. The holders cover
 * an error dialog with its buttons, a cross-promotion ad record, a team member record, stream room
 * settings and a set of JWT tokens. Their constructors set the defaults. An extension method
 * classifies device types as desktop by matching text in the enum member's name.
 */
using System;

namespace quameVik.Android
{
    #region 第二代自定义提示框
    /// <summary>
    /// 公共错误框
    /// </summary>
    public class CustomErrorInfo
    {
        string _Title;
        public string Title
        {
            get
            {
                return _Title;
            }
            set
            {
                _Title = value;
            }
        }
        string _Body;
        public string Body
        {
            get
            {
                return _Body;
            }
            set
            {
                _Body = value;
            }
        }
        /// <summary>
        /// The constructor creates an empty list, so buttons can be added straight away; the setter
        /// can still replace it, including with null.
        /// </summary>
        System.Collections.Generic.List<CustomErrorBtnInfo> _LstBtnInfo;
        public System.Collections.Generic.List<CustomErrorBtnInfo> LstBtnInfo
        {
            get { return _LstBtnInfo; }
            set { _LstBtnInfo = value; }
        }
        public CustomErrorInfo()
        {
            _LstBtnInfo = new System.Collections.Generic.List<CustomErrorBtnInfo>();
        }
    }
    /// <summary>
    /// 按钮信息
    /// </summary>
    public class CustomErrorBtnInfo
    {
        string _BtnName;
        public string BtnName
        {
            get
            {
                return _BtnName;
            }
            set
            {
                _BtnName = value;
            }
        }
        string _BtnUrl;
        public string BtnUrl
        {
            get
            {
                return _BtnUrl;
            }
            set
            {
                _BtnUrl = value;
            }
        }
        string _BtnTitle;
        public string BtnTitle
        {
            get
            {
                return _BtnTitle;
            }
            set
            {
                _BtnTitle = value;
            }
        }
        /// <summary>
        /// All three button strings are left null, unlike CustomErrorInfo, which creates its list.
        /// </summary>
        public CustomErrorBtnInfo()
        {
        }
    }
    #endregion

    #region quameVik AirServer

    /// <summary>
    /// iTong交叉推荐
    /// </summary>
    public class CrossreCommend
    {
        /// <summary>
        /// 图片的Md5
        /// </summary>
        public string AdImageMd5;
        /// <summary>
        /// 滚动图片地址
        /// </summary>
        public string AdImageUrl;
        /// <summary>
        /// 图片(PC端用的)
        /// </summary>
        public string AdImagePC;
        /// <summary>
        /// 广告名字
        /// </summary>
        public string AdName;
        /// <summary>
        /// 广告延迟时间
        /// </summary>
        public int DelayTime;
        /// <summary>
        /// 广告结束时间
        /// </summary>
        public System.DateTime EndDate;
        /// <summary>
        /// id
        /// </summary>
        public int Id;
        /// <summary>
        /// 跳转地址
        /// </summary>
        public string JumpUrl;
        /// <summary>
        /// 展示次数
        /// </summary>
        public int LimitTimes;
        /// <summary>
        /// 打开方式
        /// </summary>
        public int OpenType;
        /// <summary>
        /// 初始化
        /// </summary>
        public CrossreCommend()
        {
            // Only the string fields are set here. DelayTime, Id, LimitTimes and OpenType start at
            // 0, and EndDate starts at its default, DateTime.MinValue, which is earlier than any
            // real date.
            AdImageMd5 = string.Empty;
            AdImageUrl = string.Empty;
            AdImagePC = string.Empty;
            AdName = string.Empty;
            JumpUrl = string.Empty;
        }
    }

    /// <summary>
    /// 团队信息
    /// </summary>
    public class TeamInfo
    {
        /// <summary>
        /// 用户类型
        /// </summary>
        UserRole _URold;
        public UserRole URold
        {
            get { return _URold; }
            set { _URold = value; }
        }
        /// <summary>
        /// 名称
        /// </summary>
        string _UName;
        public string UName
        {
            get { return _UName; }
            set { _UName = value; }
        }
        /// <summary>
        /// 账号
        /// </summary>
        string _UAccountId;
        public string UAccountId
        {
            get { return _UAccountId; }
            set { _UAccountId = value; }
        }
        /// <summary>
        /// 账号状态
        /// </summary>
        bool _UStatus;
        public bool UStatus
        {
            get { return _UStatus; }
            set { _UStatus = value; }
        }
        /// <summary>
        /// 支付下次日期
        /// </summary>
        DateTime _UNextPayment;
        public DateTime UNextPayment
        {
            get { return _UNextPayment; }
            set { _UNextPayment = value; }
        }
        /// <summary>
        /// ctor
        /// </summary>
        public TeamInfo()
        {
            // A new member starts active, with its next payment at the local time of construction.
            // URold keeps its enum default.
            _UName = string.Empty;
            _UAccountId = string.Empty;
            _UStatus = true;
            _UNextPayment = DateTime.Now;
        }
    }
    #endregion

    #region AirServer
    /// <summary>
    /// 扩展：设备类型
    /// </summary>
    public static class AirDeviceTypeExtend
    {
        public static bool IsPC(this AirDeviceType type)
        {
            // The test uses the lower-cased member name, so any member whose name contains macos
            // or win32 in any letter case counts as a PC. A value with no named member prints as
            // digits and gives false.
            var name = type.ToString().ToLower();
            return name.Contains("macos")|| name.Contains("win32");
        }
    }
    #endregion

    #region Stream
    public class LivingStream
    {
        /// <summary>
        /// Each new LivingStream starts with the same fixed token string rather than an empty one.
        /// </summary>
        public string tokenId = "token21d3ee49-b287-4a92-90b6-b496b8ccf87d";
        public string userName;
        public string userType;
        public string roomId;
        public string password;
        public int maxLiveTime;
        public int maxViewer;
        public int startLiveTime;
        public int sigSystemTime;
        public string wssUrl;

        public LivingStream()
        {
            userName = "";
            userType = "";
            roomId = "";
            password = "";
            // Defaults are 120 for maxLiveTime and 10 for maxViewer; startLiveTime and
            // sigSystemTime stay 0.
            maxLiveTime = 120;
            maxViewer = 10;
            wssUrl = "";
        }
    }
    #endregion

    #region Token  
    public class JwtSet { 
        public JwtInfo DefaultJwtToken;
        public JwtInfo BizJwtInfo; 
        public JwtInfo RsJwtInfo;
        /// <summary>The keys that sign the parameters of a request.</summary>
        public static string[] sSecretKeys = { AES.SKey };
        /// <summary>The token of the first cloud: the default one once signed in.</summary>
        public JwtInfo JwtInfoOfCloud0 { get { return DefaultJwtToken ?? RsJwtInfo; } }

        public JwtSet()
        {
            // DefaultJwtToken is left null while the other two tokens are created empty, so
            // JwtInfoOfCloud0 returns RsJwtInfo until a default token is assigned.
            BizJwtInfo = new JwtInfo();
            RsJwtInfo = new JwtInfo();
        }
    }
    #endregion
}
