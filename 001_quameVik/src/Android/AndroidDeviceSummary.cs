using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Serialization;

namespace quameVik.Android
{
    /// <summary>
    /// Summary of device capabilities
    /// </summary>
    public sealed class AndroidDeviceSummary
    {
        private static readonly NLog.Logger Logger = NLog.LogManager.GetCurrentClassLogger();

        private string _model = "<UNKNOWN>";
        private string _osversion = "<UNKNOWN>";
        /// <summary>
        /// Cache of summaries keyed by serial, matched regardless of case so that "abc123" and
        /// "ABC123" hit the same entry. This is static, so it is shared by every device.
        /// </summary>
        internal static Dictionary<string, AndroidDeviceSummary> _summaries = new Dictionary<string, AndroidDeviceSummary>(StringComparer.InvariantCultureIgnoreCase);
        /// <summary>
        /// Model
        /// </summary>
        public string model { get { return _model; } set { _model = value; } }

        /// <summary>
        /// Android version
        /// </summary>
        public string osversion { get { return _osversion; } set { _osversion = value; } }
        /// <summary>
        /// Battery value
        /// </summary>
        public long battery { get; set; }
        /// <summary>
        /// Battery charging flag
        /// </summary>
        public bool batterycharging { get; set; }
        /// <summary>
        /// Music file count
        /// </summary>
        public long music_counts { get; set; }
        /// <summary>
        /// Music file size
        /// </summary>
        public long music_sizes { get; set; }
        /// <summary>
        /// Installed app count
        /// </summary>
        public long app_counts { get; set; }
        /// <summary>
        /// System app count
        /// </summary>
        public long sysapp_counts { get; set; }
        /// <summary>
        /// SMS count
        /// </summary>
        public long sms_counts { get; set; }
        /// <summary>
        /// Contacts count
        /// </summary>
        public long contacts_counts { get; set; }
        /// <summary>
        /// Photo count
        /// </summary>
        public long photo_counts { get; set; }
        /// <summary>
        /// Photo size
        /// </summary>
        public long photo_sizes { get; set; }
        /// <summary>
        /// Video count
        /// </summary>
        public long video_counts { get; set; }
        /// <summary>
        /// Video size
        /// </summary>
        public long video_sizes { get; set; }
        /// <summary>
        /// Ebook count
        /// </summary>
        public long ebook_counts { get; set; }
        /// <summary>
        /// Ebook size
        /// </summary>
        public long ebook_sizes { get; set; }
        /// <summary>
        /// SD card size
        /// </summary>
        public long sd_size { get; set; }
        /// <summary>
        /// SD card free space
        /// </summary>
        public long sd_avail { get; set; }
        /// <summary>
        /// System size
        /// </summary>
        public long sys_size { get; set; }
        /// <summary>
        /// System free space
        /// </summary>
        public long sys_avail { get; set; }
        /// <summary>
        /// Ext SD card size
        /// </summary>
        public long ext_size { get; set; }
        /// <summary>
        /// Ext SD card free space
        /// </summary>
        public long ext_avail { get; set; }
        /// <summary>
        /// Serial number
        /// </summary>
        public string SerialNumber { get; set; }
        /// <summary>
        /// Base band version
        /// </summary>
        public string base_band { get; set; }
        /// <summary>
        /// IMEI
        /// </summary>
        public string imei { get; set; }
        /// <summary>
        /// IMSI
        /// </summary>
        public string imsi { get; set; }
        /// <summary>
        /// Kernel version
        /// </summary>
        public string kernel { get; set; }
        /// <summary>
        /// Cpu
        /// </summary>
        public string processor { get; set; }
        /// <summary>
        /// Network type
        /// </summary>
        public string network { get; set; }
        /// <summary>
        /// Wifi status
        /// </summary>
        public string wifiStatus { get; set; }
        /// <summary>
        /// ScreenSize
        /// </summary>
        public string resolution { get; set; }
        /// <summary>
        /// Memory
        /// </summary>
        public string memory { get; set; }
        /// <summary>
        /// Root status
        /// </summary>
        public bool root { get; set; }
        /// <summary>
        /// Phone mac address
        /// </summary>
        public string MacAddress { get; set; }
        /// <summary>
        /// Android ID
        /// </summary>
        public string AndroidID { get; set; }
        /// <summary>
        /// Phone provider
        /// </summary>
        public string Carrier { get; set; }
        /// <summary>
        /// Daemon version
        /// </summary>
        public string DaemonVerName { get; set; }

        /// <summary>
        /// The data disk path for an external/extSdCard 
        /// </summary>
        public string ExtSDPath { get; set; }

        /// <summary>
        /// The data dish path for the SD card 
        /// </summary>
        public string SDPath { get; set; }
        /// <summary>
        /// Whether the device has an SD card
        /// </summary>
        public bool HasSDCard { get; set; }
        /// <summary>
        /// Whether the device has an external SD card
        /// </summary>
        public bool HasExtSDCard { get; set; }
        /// <summary>
        /// SD Card path
        /// </summary>
        public string sdcard { get; set; }
        /// <summary>
        /// Phone screen width
        /// </summary>
        public int ScreenWidth { get; set; }
        /// <summary>
        /// Phone screen height
        /// </summary>
        public int ScreenHeight { get; set; }
        /// <summary>
        /// Internal, so outside code gets a summary only through Instance or GetDeviceSummary.
        /// </summary>
        internal AndroidDeviceSummary()
        {
        }

        /// <summary> Returns the summary held by the device, or builds a new one </summary>
        /// <param name="device"> Android device object </param>
        public static AndroidDeviceSummary Instance(AndroidDevice device)
        {
            // A summary already held by the device comes first. Otherwise this falls through to
            // the cached or freshly built one.
            return device.Summary ?? GetDeviceSummary(device);
        }

        /// <summary>
        /// Get the device serial number property string
        /// </summary>
        /// <param name="a">Android device object</param>
        private static string GetSrialNumber(AndroidDevice a)
        {
            // The shell output is returned untrimmed, so it may carry a trailing newline.
            return a.Shell("getprop ro.serialno");
        }

        /// <summary>
        /// Get the android ID property string
        /// </summary>
        /// <param name="a">Android device object</param>
        private static string GetAndroidID(AndroidDevice a)
        {
            return a.Shell("settings get secure android_id");
        }

        /// <summary>
        /// Reset the device summary info
        /// </summary>
        /// <param name="s"> Android device summary object </param>
        private static void UpdateDeviceSummary(object s)
        {
            // Doing the update from a thread otherwise if the service isn't running 
            // it would be sat waiting

            AndroidDeviceSummary summary = s as AndroidDeviceSummary;
            // Any failure in here, such as a missing or non-numeric width property, is logged and
            // swallowed. Fields already set keep their new values, and the rest stay as they were.
            try
            {
                // The device is looked up again by serial, because this may run on another thread
                // with only the summary passed in.
                AndroidDevice device = AndroidDevice.FromSerial(summary.SerialNumber);
                summary.base_band = device.Shell("getprop gsm.version.baseband");
                // int.Parse throws on empty or non-numeric output, and that skips the carrier and
                // daemon lines that follow.
                summary.ScreenWidth = int.Parse(device.Shell("getprop pc.width"));
                summary.ScreenHeight = int.Parse(device.Shell("getprop pc.height"));
                summary.Carrier = device.Shell("getprop gsm.operator.alpha");
                summary.DaemonVerName = device.Shell("getprop daemon.ver.name");
            }
            catch (Exception e)
            {
                // We tried......
                Logger.Error($"AndroidDeviceSummary:{e.ToString()}");
            }
        }

        /// <summary>
        /// Returns a summary of the device capabilities
        /// </summary>
        /// <param name="device"> android dev </param>
        public static AndroidDeviceSummary GetDeviceSummary(AndroidDevice device)
        {
            return GetDeviceSummary(device, false);
        }

        /// <summary>
        /// Returns a summary of the device capabilities
        /// </summary>
        /// <param name="device"> android dev </param>
        /// <param name="bRefreshflag"> whether refreshing </param>
        public static AndroidDeviceSummary GetDeviceSummary(AndroidDevice device, bool bRefreshflag)
        {
            AndroidDeviceSummary summary = null;
            // A refresh skips the cache lookup. Nothing in this method writes to _summaries, so a
            // built summary is only cached if the caller adds it.
            if (bRefreshflag == false)
            {
                // See if we already have a cached summary for this device
                if (_summaries.TryGetValue(device.Serial, out summary))
                    return summary;
            }

            summary = new AndroidDeviceSummary();
            // The serial comes from the phone's own property, not from device.Serial. The two may
            // differ in case or whitespace.
            summary.SerialNumber = GetSrialNumber(device);
            summary.model = device.Shell("getprop ro.product.model");
            summary.osversion = device.Shell("getprop ro.build.version.release");
            {
                summary.base_band = device.Shell("getprop gsm.version.baseband");
                summary.network = device.Shell("getprop gsm.network.type");
                summary.kernel = device.Shell("uname -r");
                var memRaw = device.Shell("cat /proc/meminfo");
                // Keeps the text from "MemTotal" up to the first "KB" on the same line, then
                // strips the label, units, colons and all whitespace. For example, "MemTotal:
                // 3801664 kB\n" becomes "3801664". The match ignores case, so a lowercase "kB"
                // line is matched as well.
                summary.memory = Regex.Replace(string.Format("{0}", Regex.Match(memRaw, "MemTotal.*?KB", RegexOptions.IgnoreCase).Value), @"memtotal|kb|\s|:|(\s*)", "", RegexOptions.IgnoreCase);
                summary.imei = device.Shell("pcproxy get imei");
                summary.imsi = device.Shell("pcproxy get imsi");
            }
            summary.AndroidID = GetAndroidID(device);
            //MAC Address
            summary.MacAddress = device.Shell("pcproxy get wifiadapter").Trim();

            //处理器
            summary.processor = device.Shell("pcproxy get cpu").Trim();
            if (string.IsNullOrEmpty(summary.processor))
            {
                int opPos;
                // The ABI property is used only when it holds a colon, and only the text after the
                // first colon is kept. For example, "x:arm64-v8a" gives "arm64-v8a". With no
                // colon, processor stays empty.
                string opRet = device.Shell("getprop ro.product.cpu.abi");
                if (opRet.Length > 0 && (opPos = opRet.IndexOf(":")) > 0)
                    summary.processor = opRet.Remove(0, opPos + 1);
            }
            // The screen resolution is read only for these front-end apps, so for any other app
            // resolution stays null.
            if ((new[] { "com.ibm.quamevik", "com.zhiliaoapp.momos" }).Contains(device.Host.FrontendApp))
            {

                // 获取屏幕分辨率
                summary.resolution = device.Shell("pcproxy get screenResolution").Trim();
                if (string.IsNullOrEmpty(summary.resolution))
                {
                    // Falls back to width and height properties only when both parse. For example,
                    // 1080 and 2340 give "1080x2340".
                    if (int.TryParse(device.Shell("getprop pc.width"), out int width) && int.TryParse(device.Shell("getprop pc.height"), out int height))
                        summary.resolution = $"{width}x{height}";
                }
            }
            if ((new[] { "com.ibm.quamevik", "com.xiaoxiaogame.tong", "com.doota.mofang.jinniu" }).Contains(device.Host.FrontendApp))
            {

                // 无线网络
                var wifiStatus = device.Shell("pcproxy get isWifiEnabled").Trim();
                // Any reply other than the exact lowercase "true" or "false" is replaced by the
                // operator name property, so this field can hold a carrier name instead of a Wi-Fi
                // flag.
                if (wifiStatus != "true" && wifiStatus != "false")
                    wifiStatus = device.Shell("getprop MIUI_OperatorName").Trim();
                summary.wifiStatus = wifiStatus;
            }

            var batteryRaw = device.Shell("dumpsys battery");
            // Takes everything from "level:" up to "scale: 100" and keeps the digits after
            // "level:". For example, "level: 85\n  scale: 100" gives "85".
            // long.Parse throws if the scale is not 100 or the match is empty, and that exception
            // leaves this method.
            summary.battery = long.Parse(Regex.Match(batteryRaw, @"level:\s*([0-9]*)(([\s]+|.)*)scale: 100").Groups[1].Value);

            // 电池正在充电
            summary.batterycharging = device.Shell("dumpsys battery").Contains("AC powered: true");

            summary.root = false;
            // Any output from su marks the device as rooted. With none, the build properties are
            // checked for a non-secure or debuggable build.
            if (device.Shell("su -c 'echo'").Trim() != "")
                summary.root = true;
            if (device.Shell("su -c 'echo'").Trim() == "")
                if (device.Shell("cat /system/build.prop").Contains("ro.secure=0") || device.Shell("cat /system/build.prop").Contains("ro.debuggable=1"))
                    summary.root = true;

            //获取Bundle总大小/已使用大小
            {
                // A timeout of 120 is passed because df can be slow on some devices.
                string dfRaw = device.Shell("df", 120);

                // The first output line containing "data" is used, and its first field after the
                // first space is taken as the size. A value in G has the decimal dropped and is
                // scaled by 1024*1024*1024; a value in M, or with a decimal part, has the decimal
                // dropped and is scaled by 1024*1024. For example, "5.8G" becomes 5368709120,
                // while "512M" becomes 536870912. Plain numbers are kept in df's own unit.
                var value = Regex.Match(dfRaw, "(.*(data)).*(\n)").Value;
                if (value.Contains(" "))
                    value = value.Substring(value.IndexOf(" ") + 1, value.Length - value.IndexOf(" ") - 1);
                if (value.Contains(" "))
                    value = value.Substring(0, value.IndexOf(" "));
                if (value.Contains("G"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"GB|G|g|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024 * 1024).ToString();
                }
                else if (value.Contains(".") || value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|MB|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                // An empty value, meaning no data line was found, is reported as 0 rather than
                // failing the parse.
                if (value == "")
                    value = "0";
                summary.sd_size = long.Parse(value);

                // The fourth field of the same line, the free column, gives sd_avail.
                value = Regex.Match(dfRaw, "(.*(data)).*(\n)").Value;
                var fields = value.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                value = fields.Length > 3 ? fields[3] : "";
                if (value.Contains("G"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"GB|G|g|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024 * 1024).ToString();
                }
                else if (value.Contains(".") || value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|MB|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sd_avail = long.Parse(value);
            }

            //获取SM总大小/已使用大小
            if ((new[] { "com.ibm.quamevik" }).Contains(device.Host.FrontendApp))
            {
                string dfRaw = device.Shell("df", 120);

                var value = Regex.Match(dfRaw, "(.*(root|system)).*(\n)").Value;
                if (value.Contains(" "))
                    value = value.Substring(value.IndexOf(" ") + 1, value.Length - value.IndexOf(" ") - 1);
                if (value.Contains(" "))
                    value = value.Substring(0, value.IndexOf(" "));
                // Only "M" triggers scaling here, unlike the data block, so a value such as "1.5G"
                // is passed straight to long.Parse.
                if (value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sys_size = long.Parse(value);

                // The fourth field of the same line, the free column, gives sys_avail.
                value = Regex.Match(dfRaw, "(.*(root|system)).*(\n)").Value;
                var fields = value.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                value = fields.Length > 3 ? fields[3] : "";
                if (value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sys_avail = long.Parse(value);
            }

            {
                string xmlString3 = device.Shell("cat " + device.Host.SampleDirectory + "Content.xml");
                // Cuts from the first "<item" to the closing "</root>" so any leading shell noise
                // is dropped before deserializing. With no match, the value is empty and counts
                // stay 0.
                var match = Regex.Match(xmlString3, "(<item)[\\s\\w\\W]*(</root>)");
                xmlString3 = match.Value;
                if (xmlString3.Contains("<item "))
                {
                    var xser = new XmlSerializer(typeof(List<ContentCountInfo>));
                    StringReader sr = new StringReader(xmlString3);
                    // XmlSerializer throws on malformed XML, and that exception leaves this
                    // method.
                    var _CountInfos = (List<ContentCountInfo>)xser.Deserialize(sr);
                    foreach (var _CountInfo in _CountInfos)
                    {
                        switch (_CountInfo.sCategory)
                        {
                            case "Contacts":
                                summary.contacts_counts = _CountInfo.iCount;
                                break;
                            case "SMS":
                                summary.sms_counts = _CountInfo.iCount;
                                break;
                            // The total includes system apps. When a non-negative system count is
                            // present, it is subtracted, so app_counts holds user apps only. For
                            // example, 120 total with 80 system gives 40.
                            case "Installed application":
                                summary.app_counts = _CountInfo.iCount;
                                if (_CountInfo.iSystemApp >= 0)
                                {
                                    summary.sysapp_counts = _CountInfo.iSystemApp;
                                    summary.app_counts -= summary.sysapp_counts;
                                }
                                else
                                {
                                    summary.sysapp_counts = 0;
                                }
                                break;
                            case "Audio":
                                summary.music_counts = _CountInfo.iCount;
                                summary.music_sizes = _CountInfo.iSize;
                                break;
                            case "Movie":
                                summary.video_counts = _CountInfo.iCount;
                                summary.video_sizes = _CountInfo.iSize;
                                break;
                            case "Picture":
                                summary.photo_counts = _CountInfo.iCount;
                                summary.photo_sizes = _CountInfo.iSize;
                                break;
                            case "Ebook":
                                summary.ebook_counts = _CountInfo.iCount;
                                summary.ebook_sizes = _CountInfo.iSize;
                                break;
                        }
                    }
                }
            }
            // Categories absent from the file leave their counts and sizes at 0.
            return summary;
        }

        /// <summary>
        /// Returns a summary of the device capabilities
        /// </summary>
        /// <param name="device"> android dev </param>
        /// <param name="bRefreshflag"> whether refreshing </param>
        public static AndroidDeviceSummary GetDeviceSummary(AirDevice device, bool bRefreshflag = false)
        {
            AndroidDeviceSummary summary = null;
            if (bRefreshflag == false)
            {
                // See if we already have a cached summary for this device
                if (_summaries.TryGetValue(device.SerialNumber, out summary))
                    return summary;
            }

            summary = new AndroidDeviceSummary();
            summary.SerialNumber = device.SerialNumber;
            summary.model = device.Model;
            summary.osversion = device.OSVersion;
            {
                summary.base_band = device.BasebandVersion;
                summary.network = device.NetWorkType;
                summary.kernel = device.KernelVersion;
                summary.memory = device.TotalMemory;
                summary.imei = device.IMEI;
            }

            summary.AndroidID = device.AndroidID;
            //MAC Address
            summary.MacAddress = device.MACAddress;

            //处理器
            summary.processor = device.Cpu;
            if (string.IsNullOrEmpty(summary.processor))
            {
                int opPos;
                // Packplatform is read only when the runtime type exposes it by reflection. Only
                // the text after the first colon is kept.
                if (device.GetType().GetProperty("Packplatform") != null && !string.IsNullOrEmpty(device.Packplatform) && (opPos = device.Packplatform.IndexOf(":")) > 0)
                {
                    summary.processor = device.Packplatform.Remove(0, opPos + 1);
                }
            }

            // 获取屏幕分辨率
            summary.resolution = device.ScreenResolution;
            if (string.IsNullOrEmpty(summary.resolution))
            {
                if (int.TryParse(device.ScreenWidth, out int width) && int.TryParse(device.ScreenHeight, out int height))
                    summary.resolution = $"{width}x{height}";
            }

            // 无线网络
            var wifiStatus = device.IsWifiEnabled;
            // Compares against capitalised "True"/"False", unlike the shell path, which compares
            // lowercase. Any other value is replaced by the operator name.
            if (wifiStatus != "True" && wifiStatus != "False")
                wifiStatus = device.DS.Operator;
            summary.wifiStatus = wifiStatus;

            summary.battery = device.UsageLevel;

            // 电池正在充电
            summary.batterycharging = device.IsAcPowered;

            // Only the exact string "Yes" counts as rooted.
            summary.root = device.IsRoot == "Yes" ? true : false;

            //获取Bundle总大小/已使用大小
            {
                // DataDisk is expected to hold raw df-style text, and it is parsed much as in
                // the shell path. Available space is read from the free column.
                string dfRaw = device.DataDisk;

                var value = Regex.Match(dfRaw, "(.*(data)).*(\n)").Value;
                if (value.Contains(" "))
                    value = value.Substring(value.IndexOf(" ") + 1, value.Length - value.IndexOf(" ") - 1);
                if (value.Contains(" "))
                    value = value.Substring(0, value.IndexOf(" "));
                if (value.Contains("G"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"GB|G|g|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024 * 1024).ToString();
                }
                else if (value.Contains(".") || value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|MB|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sd_size = long.Parse(value);

                value = Regex.Match(dfRaw, "(.*(data)).*(\n)").Value;
                var fields = value.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                value = fields.Length > 3 ? fields[3] : "";
                if (value.Contains("G"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"GB|G|g|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024 * 1024).ToString();
                }
                else if (value.Contains(".") || value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|MB|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sd_avail = long.Parse(value);
            }

            //获取SM总大小/已使用大小
            if ((new[] { "com.ibm.quamevik" }).Contains(device.Host.FrontendApp))
            {
                string dfRaw = device.RootDisk;

                var value = Regex.Match(dfRaw, "(.*(root|system)).*(\n)").Value;
                if (value.Contains(" "))
                    value = value.Substring(value.IndexOf(" ") + 1, value.Length - value.IndexOf(" ") - 1);
                if (value.Contains(" "))
                    value = value.Substring(0, value.IndexOf(" "));
                if (value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sys_size = long.Parse(value);

                value = Regex.Match(dfRaw, "(.*(root|system)).*(\n)").Value;
                var fields = value.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                value = fields.Length > 3 ? fields[3] : "";
                if (value.Contains("M"))
                {
                    value = Regex.Replace(string.Format("{0}", value), @"M|m|(\.)[0-9]+", "");
                    value = (long.Parse(value) * 1024 * 1024).ToString();
                }
                if (value == "")
                    value = "0";
                summary.sys_avail = long.Parse(value);
            }


            // Here app_counts is copied as given, with no system apps subtracted, unlike the shell
            // path.
            summary.contacts_counts = device.ContactCount;
            summary.sms_counts = device.MessageCount;
            summary.app_counts = device.ApplicationCount;
            summary.sysapp_counts = device.SystemAppCount;
            summary.music_counts = device.AudioCount;
            summary.music_sizes = device.AudioSize;
            summary.video_counts = device.MovieCount;
            summary.video_sizes = device.MovieSize;
            summary.photo_counts = device.PictureCount;
            summary.photo_sizes = device.PictureSize;
            summary.ebook_counts = device.EbookCount;
            summary.ebook_sizes = device.EbookSize;

            return summary;
        }

        /// <summary>
        /// Returns the picture of the device model
        /// </summary>
        /// <param name="device"> android dev </param>
        public static System.Drawing.Image GetDevicePhoto(AndroidDevice device)
        {
            // Uses the summary held by the device or a cached one, so it may not reflect changes
            // since it was built.
            AndroidDeviceSummary AndroidSummary = AndroidDeviceSummary.Instance(device);
            if (!string.IsNullOrEmpty(AndroidSummary.MacAddress))
            {
                //将MAC地址转换为小写进行判断
                string tMAC = Utilities.ReplaceMAC(AndroidSummary.MacAddress).ToLower();
                // Specific MAC addresses are matched first, after normalising and lowercasing, and
                // override the model-name match.
                if (tMAC == "2a:20:df:a1:73:97")
                    return Utilities.GetImageFromResource("huawei_huawei_8.0");
                else if (tMAC == "d0:68:12:8e:d6:32")
                    return Utilities.GetImageFromResource("huawei_huawei_10.0");
                else if (tMAC == "2e:8a:16:1a:12:2b")
                    return Utilities.GetImageFromResource("huawei_huawei_12.0");
            }
            // The first matching substring wins, so a model matching both "mi5" and a later name
            // gets the mi5 image.
            if (AndroidSummary.model.ToLower().Contains("mi5"))
                return Utilities.GetImageFromResource("xiaomi_mi5_1.0");
            else if (AndroidSummary.model.ToLower().Contains("mi6"))
                return Utilities.GetImageFromResource("xiaomi_mi6_1.1");
            else if (AndroidSummary.model.ToLower().Contains("mix 2s"))
                return Utilities.GetImageFromResource("xiaomi_mi_mix2s_2.1");
            else if (AndroidSummary.model.ToLower().Contains("mix 3"))
                return Utilities.GetImageFromResource("xiaomi_mi_mix3_3.1");
            else if (AndroidSummary.model.ToLower().Contains("mimix2"))
                return Utilities.GetImageFromResource("xiaomi_mi_mix2_2.2");
            // Otherwise the image is built from the model name using files under the host's image
            // folder.
            string path = device.Host.IBMDir + "\\image\\device\\";
            return Utilities.CreateImage(path, AndroidSummary.model);
        }
    }
}
