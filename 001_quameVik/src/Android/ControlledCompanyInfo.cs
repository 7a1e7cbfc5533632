/*
 * Holds a controlled company's id and name and three flags. Each property reads and writes its own
 * backing field with no checks, so the strings stay null and the flags stay false until a caller
 * sets them.
 */
namespace quameVik.Android
{
    /// <summary>
    /// 受控公司信息
    /// </summary>
    public class ControlledCompanyInfo
    {
        private string _companyId;
        private string _companyName;
        /// <summary>
        /// The two Disabled flags start false, so a new instance reads as having neither file
        /// transfer nor remote control disabled.
        /// </summary>
        private bool _companyIsFiletransferDisabled;
        private bool _companyIsRemotecontrolDisabled;
        private bool _otherCompany;

        /// <summary>
        /// 公司ID
        /// </summary>
        public string CompanyId
        {
            get { return _companyId; }
            set { _companyId = value; }
        }

        /// <summary>
        /// 公司名称
        /// </summary>
        public string CompanyName
        {
            get { return _companyName; }
            set { _companyName = value; }
        }

        /// <summary>
        /// 公司是否禁用文件传输
        /// </summary>
        public bool CompanyIsFiletransferDisabled
        {
            get { return _companyIsFiletransferDisabled; }
            set { _companyIsFiletransferDisabled = value; }
        }

        /// <summary>
        /// 公司是否禁用远程控制
        /// </summary>
        public bool CompanyIsRemotecontrolDisabled
        {
            get { return _companyIsRemotecontrolDisabled; }
            set { _companyIsRemotecontrolDisabled = value; }
        }

        /// <summary>
        /// 其他公司是否禁用远程控制
        /// </summary>
        public bool OtherCompany
        {
            get { return _otherCompany; }
            set { _otherCompany = value; }
        }
    }
}
