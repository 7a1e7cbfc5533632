using System;
using quameVik.WebSystem;
using System.Net;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Android和Apple恢复模式设备数据
    /// </summary>
    public class tbDeviceInfo
    {
        #region 属性
        /// <summary>
        /// KEY
        /// </summary>
        public string Key { get; set; }

        /// <summary>
        /// 端口uid
        /// </summary>
        public int uid { get; set; }

        /// <summary>
        /// 端口softId
        /// </summary>
        public int softId { get; set; }

        /// <summary>
        /// Mac地址
        /// </summary>
        public string mac { get; set; }

        /// <summary>
        /// ActivationState
        /// </summary>
        public string ActivationState { get; set; }

        /// <summary>
        /// BasebandBootloaderVersion
        /// </summary>
        public string BasebandBootloaderVersion { get; set; }

        /// <summary>
        /// BasebandVersion
        /// </summary>
        public string BasebandVersion { get; set; }

        /// <summary>
        /// BluetoothAddress
        /// </summary>
        public string BluetoothAddress { get; set; }

        /// <summary>
        /// BuildVersion
        /// </summary>
        public string BuildVersion { get; set; }

        /// <summary>
        /// DeviceClass
        /// </summary>
        public string DeviceClass { get; set; }

        /// <summary>
        /// FirmwareVersion
        /// </summary>
        public string FirmwareVersion { get; set; }

        /// <summary>
        /// ModelNumber
        /// </summary>
        public string ModelNumber { get; set; }

        /// <summary>
        /// ProductType
        /// </summary>
        public string ProductType { get; set; }

        /// <summary>
        /// ProductVersion
        /// </summary>
        public string ProductVersion { get; set; }

        /// <summary>
        /// RegionInfo
        /// </summary>
        public string RegionInfo { get; set; }

        /// <summary>
        /// UniqueDeviceID1
        /// </summary>
        public string UniqueDeviceID { get; set; }

        /// <summary>
        /// SerialNumber
        /// </summary>
        public string SerialNumber { get; set; }

        /// <summary>
        /// WiFiAddress
        /// </summary>
        public string WiFiAddress { get; set; }

        /// <summary>
        /// IntegratedCircuitCardId
        /// </summary>
        public string IntegratedCircuitCardIdentity { get; set; }

        /// <summary>
        /// InternationalMobileEquipmentIdentity
        /// </summary>
        public string InternationalMobileEquipmentIdentity { get; set; }

        /// <summary>
        /// InternationalMobileSubscriberIdentity
        /// </summary>
        public string InternationalMobileSubscriberIdentity { get; set; }

        /// <summary>
        /// DeviceColor
        /// </summary>
        public string DeviceColor { get; set; }

        /// <summary>
        /// DeviceName
        /// </summary>
        public string DeviceName { get; set; }

        /// <summary>
        /// 获取读取时间
        /// </summary>
        public DateTime startTime { get; set; }

        /// <summary>
        /// UniqueChipID
        /// </summary>
        public string UniqueChipID { get; set; }

        /// <summary>
        /// BasebandGoldCertId
        /// </summary>
        public string BasebandGoldCertId { get; set; }

        /// <summary>
        /// BasebandSerialNumber
        /// </summary>
        public string BasebandSerialNumber { get; set; }

        /// <summary>
        /// JailbreakStatus
        /// </summary>
        public string JailbreakStatus { get; set; }

        /// <summary>
        /// PhoneNumber
        /// </summary>
        public string PhoneNumber { get; set; }

        /// <summary>
        /// AppleID
        /// </summary>
        public string AppleID { get; set; }

        /// <summary>
        /// IsJailbreak
        /// </summary>
        public bool IsJailbreak { get; set; }

        /// <summary>
        /// IsAppSyncInstalled
        /// </summary>
        public bool IsAppSyncInstalled { get; set; }

        /// <summary>
        /// IsCydiaInstalled
        /// </summary>
        public bool IsCydiaInstalled { get; set; }

        /// <summary>
        /// IsDeviceExist
        /// </summary>
        public bool IsDeviceExist { get; set; }

        /// <summary>
        /// 设备图片
        /// </summary>
        public System.Drawing.Image DeviceImage { get; set; }

        /// <summary>
        /// CPU架构
        /// </summary>
        public string CPUArchitecture { get; set; }

        /// <summary>
        /// 时间偏移
        /// </summary>
        public string TimeZoneOffsetFromUTC { get; set; }

        /// <summary>
        /// 24小时制
        /// </summary>
        public string Uses24HourClock { get; set; }

        /// <summary>
        /// PasswordProtected
        /// </summary>
        public string PasswordProtected { get; set; }

        /// <summary>
        /// 序列号
        /// </summary>
        public string MLBSerialNumber { get; set; }

        /// <summary>
        /// HardwareModel
        /// </summary>
        public string HardwareModel { get; set; }

        /// <summary>
        /// 键盘
        /// </summary>
        public string Keyboard { get; set; }

        /// <summary>
        /// 销售区域
        /// </summary>
        public string SalesAreaValue { get; set; }

        /// <summary>
        /// SalesInfo
        /// </summary>
        public SalesInfoPara SalesInfo { get; set; }

        /// <summary>
        /// 是否来自苹果官网的信息
        /// </summary>
        public bool IsFromAppleWeb { get; set; }

        /// <summary>
        /// 电源管理验证类型
        /// </summary>
        public string Identifier { get; set; }

        /// <summary>
        /// iPhone上的系统设置的名称
        /// </summary>
        public string advertisingIdentifier { get; set; }

        /// <summary>
        /// 供应商ID
        /// </summary>
        public string identifierForVendor { get; set; }

        /// <summary>
        /// 用户验证类型
        /// </summary>
        public string tuitype { get; set; }
        #endregion



        #region 构造函数

        /// <summary>
        /// 加载设备图片
        /// </summary>
        public bool SendiOSDeviceData()
        {
            // Always returns true, even when loading fails. On any error DeviceImage keeps its
            // previous value.
            try
            {
                //设置设备图片,这里都是以手机windows版本命令,可以替换为ios和android
                if (CfgFileParser.Mappings.DeviceMapping.ContainsKey(DeviceClass))
                {
                    WebClient MyWebClient = new WebClient();
                    // Some servers reject requests that have no User-Agent, so a minimal one is
                    // sent.
                    MyWebClient.Headers.Add("User-Agent", "1");
                    string dawlppath = CfgFileParser.Mappings.DeviceMapping[DeviceClass];
                    // Downloads synchronously and blocks the calling thread until the request
                    // completes or fails.
                    var MyImage = MyWebClient.DownloadData(dawlppath);
                    // The image is read from a MemoryStream that is never disposed;
                    // Image.FromStream requires the stream to stay open for the image's lifetime.
                    this.DeviceImage = System.Drawing.Image.FromStream(new System.IO.MemoryStream(MyImage));
                }
                else
                {
                    TelePhone.Action MyAction = TelePhone.Action.GetAction();
                    var foldpath = MyAction.FindDeviceImagesDirectory();
                    // Local images are named after DeviceClass with a ".png" extension.
                    var dawlppath = foldpath + @"\" + DeviceClass + ".png";

                    TelePhone.Action MyDeviceAction = TelePhone.Action.GetAction();
                    if (System.IO.File.Exists(dawlppath))
                    {
                        // Image.FromFile keeps the file locked until the image is disposed.
                        this.DeviceImage = System.Drawing.Image.FromFile(MyDeviceAction.FindDeviceImagesDirectory() + @"\" + this.DeviceClass + ".png");

                    }
                    else
                    {
                        // When no image exists for this class, the fixed fallback file is used; if
                        // that file is also missing, the exception is swallowed.
                        this.DeviceImage = System.Drawing.Image.FromFile(MyDeviceAction.FindDeviceImagesDirectory() + @"\iPhone3,1.png");

                    }
                }

            }
            catch (Exception)
            {
            }
            return true;
        }

        #endregion
    }
}
