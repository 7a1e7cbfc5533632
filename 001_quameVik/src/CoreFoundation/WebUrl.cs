/*
 * Loads a table of named URLs once, when the class is first used, from an XML resource whose name
 * comes from GetResourceFolder applied to GetReferrer's result, and publishes the entries through
 * read-only static properties. The static constructor reads the resource bytes as UTF-8 XML and
 * copies each child node of the devicelist root into m_DictUrl, name to inner text. Along the way
 * it fills the version and referrer into PartialProduct templates. The properties are set through
 * GetUrl after all loading, so a failure while loading leaves missing entries and null properties
 * rather than letting an exception escape the type initializer.
 */
namespace quameVik.CoreFoundation
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Reflection;
    using System.Text;
    using System.Xml;
    using Microsoft.VisualBasic.ApplicationServices;
    using Microsoft.VisualBasic.CompilerServices;

    public partial class WebUrl
    {
        /// <summary>
        /// Maps node name to URL text; filled by the static constructor and read through GetUrl.
        /// Keys use the default case-sensitive ordinal comparer, so an element must match a
        /// property name letter for letter, case included.
        /// </summary>
        private static Dictionary<string, string> m_DictUrl;

        /// <summary>
        /// Runs once, before the first use of any member. The enumerator is declared outside the
        /// inner try so the finally can dispose it. Each ProjectData pair records and then clears
        /// the error in the VisualBasic Err state, so the exception is dropped.
        /// </summary>
        static WebUrl()
        {
            IEnumerator enumerator = default(IEnumerator);
            m_DictUrl = new Dictionary<string, string>();
            try
            {
                string referrer = GetReferrer();
                // Backslashes in the folder path become dots so the path reads as a resource name;
                // the Format call with a lone {0} only turns the value into a string.
                string name = string.Format("{0}", GetResourceFolder(referrer).Replace("\\", "."));
                // For a missing resource GetObject returns null and GetString then throws, which
                // the outer catch swallows, leaving the table empty.
                byte[] buffer = (byte[]) Resources.ResourceManager.GetObject(name);
                string data = Encoding.UTF8.GetString(buffer);
                XmlDocument document = new XmlDocument();
                document.LoadXml(data);
                string str4 = new AssemblyInfo(Assembly.GetExecutingAssembly()).Version.ToString(4);
                // If the root element is not named devicelist, node is null and reading ChildNodes
                // throws; the finally still runs, and the outer catch leaves the table empty.
                XmlNode node = document["devicelist"];
                try
                {
                    enumerator = node.ChildNodes.GetEnumerator();
                    while (enumerator.MoveNext())
                    {
                        XmlNode current = (XmlNode) enumerator.Current;
                        try
                        {
                            // ChildNodes includes comment and text nodes as well as elements, so
                            // they are stored too, under names such as #comment and #text that no
                            // property asks for.
                            string a = current.Name;
                            string str2 = current.InnerText;
                            if (string.Equals(a, "PartialProduct", StringComparison.OrdinalIgnoreCase) && str2.Contains("{0"))
                            {
                                str2 = string.Format(str2, str4, referrer);
                            }
                            // Indexer assignment rather than Add, so a repeated node name keeps
                            // the last occurrence instead of throwing.
                            m_DictUrl[a] = str2;
                        }
                        catch (Exception exception)
                        {
                            // A failure on one node skips only that node; the loop goes on with
                            // the next.
                            ProjectData.SetProjectError(exception);
                            ProjectData.ClearProjectError();
                        }
                    }
                }
                finally
                {
                    // Disposes the enumerator only when it implements IDisposable, as a foreach
                    // loop would.
                    if (enumerator is IDisposable)
                    {
                        ((IDisposable) enumerator).Dispose();
                    }
                }
            }
            catch (Exception exception2)
            {
                // Any failure outside the per-node handler ends here, including a missing
                // resource, bad XML or a missing root; the table keeps whatever was added before
                // it, often nothing.
                ProjectData.SetProjectError(exception2);
                ProjectData.ClearProjectError();
            }
            // Each URL property takes the entry named after it; one the table lacks stays null.
            AndroidAppEditor = GetUrl(nameof(AndroidAppEditor));
            AndroidAppInfoPage = GetUrl(nameof(AndroidAppInfoPage));
            AndroidAppUpdate = GetUrl(nameof(AndroidAppUpdate));
            AndroidDaemon = GetUrl(nameof(AndroidDaemon));
            AndroidDetail = GetUrl(nameof(AndroidDetail));
            AndroidDriver = GetUrl(nameof(AndroidDriver));
            AndroidMarket = GetUrl(nameof(AndroidMarket));
            AndroidVendors = GetUrl(nameof(AndroidVendors));
            AppDetail = GetUrl(nameof(AppDetail));
            AppDownloadInfo = GetUrl(nameof(AppDownloadInfo));
            AppInfoPage = GetUrl(nameof(AppInfoPage));
            ChinaAppDetail = GetUrl(nameof(ChinaAppDetail));
            ChinaCarrierHelper = GetUrl(nameof(ChinaCarrierHelper));
            ChinaCarrierNotVaild = GetUrl(nameof(ChinaCarrierNotVaild));
            ChinaCarrierTheme = GetUrl(nameof(ChinaCarrierTheme));
            ChinaGetAppData = GetUrl(nameof(ChinaGetAppData));
            ChinaGetAppUrl = GetUrl(nameof(ChinaGetAppUrl));
            ChinaMoreApp = GetUrl(nameof(ChinaMoreApp));
            ChinaMoreHome = GetUrl(nameof(ChinaMoreHome));
            ChinaMoreTui = GetUrl(nameof(ChinaMoreTui));
            ChinaMusicSearchKey = GetUrl(nameof(ChinaMusicSearchKey));
            ChinaRubbishUnClearApp = GetUrl(nameof(ChinaRubbishUnClearApp));
            ChinaRubbishUserCount = GetUrl(nameof(ChinaRubbishUserCount));
            ChinaYueYuZhuShou = GetUrl(nameof(ChinaYueYuZhuShou));
            DebDownloadCenter = GetUrl(nameof(DebDownloadCenter));
            iOSAppEditor = GetUrl(nameof(iOSAppEditor));
            quameVikHonePage = GetUrl(nameof(quameVikHonePage));
            quameVikWeiBo = GetUrl(nameof(quameVikWeiBo));
            iTunesIsTooLow = GetUrl(nameof(iTunesIsTooLow));
            PageAuthroizeHelper = GetUrl(nameof(PageAuthroizeHelper));
            PageFAQ = GetUrl(nameof(PageFAQ));
            PageFeedback = GetUrl(nameof(PageFeedback));
            PageHome = GetUrl(nameof(PageHome));
            PageInstalliTunes = GetUrl(nameof(PageInstalliTunes));
            PageInstalliTunesFailed = GetUrl(nameof(PageInstalliTunesFailed));
            PageInstallFailed = GetUrl(nameof(PageInstallFailed));
            PageJailbreak = GetUrl(nameof(PageJailbreak));
            PageNote = GetUrl(nameof(PageNote));
            PageNoDevice = GetUrl(nameof(PageNoDevice));
            PagePhotoRepair = GetUrl(nameof(PagePhotoRepair));
            PageRegisterAppleID = GetUrl(nameof(PageRegisterAppleID));
            PageTuiPhotoHelp = GetUrl(nameof(PageTuiPhotoHelp));
            PageUnInstalliTunes = GetUrl(nameof(PageUnInstalliTunes));
            PageWelcome = GetUrl(nameof(PageWelcome));
            PostActionData = GetUrl(nameof(PostActionData));
            PostAndroidDeviceInfo = GetUrl(nameof(PostAndroidDeviceInfo));
            PostAssistantInfo = GetUrl(nameof(PostAssistantInfo));
            PostAuthroizeResult = GetUrl(nameof(PostAuthroizeResult));
            PostDeviceInfo = GetUrl(nameof(PostDeviceInfo));
            PostDownloadStatus = GetUrl(nameof(PostDownloadStatus));
            PostInstalledSoft = GetUrl(nameof(PostInstalledSoft));
            ResourceAppAPI = GetUrl(nameof(ResourceAppAPI));
            ResourceAppDetailCSS = GetUrl(nameof(ResourceAppDetailCSS));
            ResourceAppDetailJS = GetUrl(nameof(ResourceAppDetailJS));
            ResourceAppDetailjQuery = GetUrl(nameof(ResourceAppDetailjQuery));
            ResourceAppPayment = GetUrl(nameof(ResourceAppPayment));
            ResourceDownHeader = GetUrl(nameof(ResourceDownHeader));
            ResourceRegular = GetUrl(nameof(ResourceRegular));
            ResourceScreenShotDevice = GetUrl(nameof(ResourceScreenShotDevice));
            ResourceScreenShotMounterIni = GetUrl(nameof(ResourceScreenShotMounterIni));
            ResourceScreenShotShell = GetUrl(nameof(ResourceScreenShotShell));
            ResourceSitePlist = GetUrl(nameof(ResourceSitePlist));
            ResourceSitePlistV3 = GetUrl(nameof(ResourceSitePlistV3));
            ResourceVendors = GetUrl(nameof(ResourceVendors));
            SalesInfoUrl = GetUrl(nameof(SalesInfoUrl));
            ServerAssitantUpdate = GetUrl(nameof(ServerAssitantUpdate));
            ServerAssitantUpdateLog = GetUrl(nameof(ServerAssitantUpdateLog));
            ServerAssitantUpdateLogKK = GetUrl(nameof(ServerAssitantUpdateLogKK));
            ServerAssitantUpdateLogV3 = GetUrl(nameof(ServerAssitantUpdateLogV3));
            ServerAssitantUpdateLogWXEmoticon = GetUrl(nameof(ServerAssitantUpdateLogWXEmoticon));
            ServerAuthorize = GetUrl(nameof(ServerAuthorize));
            ServerAuthorizePhone = GetUrl(nameof(ServerAuthorizePhone));
            ServerAuthorizeReset = GetUrl(nameof(ServerAuthorizeReset));
            ServerAuthorizeSecond = GetUrl(nameof(ServerAuthorizeSecond));
            ServerCheckCosignOverdue = GetUrl(nameof(ServerCheckCosignOverdue));
            ServerGrappaData = GetUrl(nameof(ServerGrappaData));
            ServerInstall = GetUrl(nameof(ServerInstall));
            ServerLookupAppInfo = GetUrl(nameof(ServerLookupAppInfo));
            ServeriTunesOffset = GetUrl(nameof(ServeriTunesOffset));
            ServeriTunesOffsetCig = GetUrl(nameof(ServeriTunesOffsetCig));
            ServeriTunesOffsetSCInfo = GetUrl(nameof(ServeriTunesOffsetSCInfo));
            ServerOneKeyAPI = GetUrl(nameof(ServerOneKeyAPI));
            ServerPopMsg = GetUrl(nameof(ServerPopMsg));
            ServerPush = GetUrl(nameof(ServerPush));
            ServerSettings = GetUrl(nameof(ServerSettings));
            ServerSoftInfo = GetUrl(nameof(ServerSoftInfo));
            ServerSoftRepair = GetUrl(nameof(ServerSoftRepair));
            ServerSoftUpdate = GetUrl(nameof(ServerSoftUpdate));
            ServerTui = GetUrl(nameof(ServerTui));
            SupportWebSite = GetUrl(nameof(SupportWebSite));
            UnrecognizeDevicePage = GetUrl(nameof(UnrecognizeDevicePage));
            WeixinEmoticon = GetUrl(nameof(WeixinEmoticon));
        }

        /// <summary>
        /// TryGetValue sets url to null when the key is absent, so a missing entry yields null
        /// rather than a KeyNotFoundException. The constructor passes nameof constants, so the key
        /// is never null.
        /// </summary>
        private static string GetUrl(string key)
        {
            string url;
            m_DictUrl.TryGetValue(key, out url);
            return url;
        }

        /// <summary>
        /// Get-only auto-properties can be assigned only during initialization, here in the static
        /// constructor, so these values are fixed once the type is initialized. Because each key is
        /// written with nameof, renaming a property also renames the XML node it reads;
        /// AndroidAppEditor reads the node named AndroidAppEditor.
        /// </summary>
        public static string AndroidAppEditor { get; }

        public static string AndroidAppInfoPage { get; }

        public static string AndroidAppUpdate { get; }

        public static string AndroidDaemon { get; }

        public static string AndroidDetail { get; }

        public static string AndroidDriver { get; }

        public static string AndroidMarket { get; }

        public static string AndroidVendors { get; }

        public static string AppDetail { get; }

        public static string AppDownloadInfo { get; }

        public static string AppInfoPage { get; }

        public static string ChinaAppDetail { get; }

        public static string ChinaCarrierHelper { get; }

        /// <summary>
        /// The key keeps this exact spelling, so the resource node must be spelled
        /// ChinaCarrierNotVaild for a value to load.
        /// </summary>
        public static string ChinaCarrierNotVaild { get; }

        public static string ChinaCarrierTheme { get; }

        public static string ChinaGetAppData { get; }

        public static string ChinaGetAppUrl { get; }

        public static string ChinaMoreApp { get; }

        public static string ChinaMoreHome { get; }

        public static string ChinaMoreTui { get; }

        public static string ChinaMusicSearchKey { get; }

        public static string ChinaRubbishUnClearApp { get; }

        public static string ChinaRubbishUserCount { get; }

        public static string ChinaYueYuZhuShou { get; }

        public static string DebDownloadCenter { get; }

        /// <summary>
        /// Lookup is case-sensitive, so the node name must start with a lower-case i as this
        /// property's name does.
        /// </summary>
        public static string iOSAppEditor { get; }

        public static string quameVikHonePage { get; }

        public static string quameVikWeiBo { get; }

        public static string iTunesIsTooLow { get; }

        public static string PageAuthroizeHelper { get; }

        public static string PageFAQ { get; }

        public static string PageFeedback { get; }

        public static string PageHome { get; }

        public static string PageInstalliTunes { get; }

        public static string PageInstalliTunesFailed { get; }

        public static string PageInstallFailed { get; }

        public static string PageJailbreak { get; }

        public static string PageNote { get; }

        public static string PageNoDevice { get; }

        public static string PagePhotoRepair { get; }

        public static string PageRegisterAppleID { get; }

        public static string PageTuiPhotoHelp { get; }

        public static string PageUnInstalliTunes { get; }

        public static string PageWelcome { get; }

        public static string PostActionData { get; }

        public static string PostAndroidDeviceInfo { get; }

        public static string PostAssistantInfo { get; }

        public static string PostAuthroizeResult { get; }

        public static string PostDeviceInfo { get; }

        public static string PostDownloadStatus { get; }

        public static string PostInstalledSoft { get; }

        public static string ResourceAppAPI { get; }

        public static string ResourceAppDetailCSS { get; }

        public static string ResourceAppDetailJS { get; }

        public static string ResourceAppDetailjQuery { get; }

        public static string ResourceAppPayment { get; }

        public static string ResourceDownHeader { get; }

        public static string ResourceRegular { get; }

        public static string ResourceScreenShotDevice { get; }

        public static string ResourceScreenShotMounterIni { get; }

        public static string ResourceScreenShotShell { get; }

        public static string ResourceSitePlist { get; }

        public static string ResourceSitePlistV3 { get; }

        public static string ResourceVendors { get; }

        public static string SalesInfoUrl { get; }

        /// <summary>
        /// Each of these five keys is a separate node name matched exactly, so
        /// ServerAssitantUpdateLogV3 never falls back to ServerAssitantUpdateLog when its own node
        /// is absent.
        /// </summary>
        public static string ServerAssitantUpdate { get; }

        public static string ServerAssitantUpdateLog { get; }

        public static string ServerAssitantUpdateLogKK { get; }

        public static string ServerAssitantUpdateLogV3 { get; }

        public static string ServerAssitantUpdateLogWXEmoticon { get; }

        public static string ServerAuthorize { get; }

        public static string ServerAuthorizePhone { get; }

        public static string ServerAuthorizeReset { get; }

        public static string ServerAuthorizeSecond { get; }

        public static string ServerCheckCosignOverdue { get; }

        public static string ServerGrappaData { get; }

        public static string ServerInstall { get; }

        public static string ServerLookupAppInfo { get; }

        public static string ServeriTunesOffset { get; }

        public static string ServeriTunesOffsetCig { get; }

        public static string ServeriTunesOffsetSCInfo { get; }

        public static string ServerOneKeyAPI { get; }

        public static string ServerPopMsg { get; }

        public static string ServerPush { get; }

        public static string ServerSettings { get; }

        public static string ServerSoftInfo { get; }

        public static string ServerSoftRepair { get; }

        public static string ServerSoftUpdate { get; }

        public static string ServerTui { get; }

        public static string SupportWebSite { get; }

        public static string UnrecognizeDevicePage { get; }

        /// <summary>
        /// A new property needs both a declaration here and a matching GetUrl assignment in the
        /// static constructor; without the assignment it stays null.
        /// </summary>
        public static string WeixinEmoticon { get; }
    }
}
