/*
 * Exposes a flat set of static, read-only string properties that other code reads to get server,
 * resource, page and other web addresses. Each value is produced by its getter on every access
 * rather than held in a field, so there is no shared state and no required order of calls. Every
 * getter returns an empty string except ServerOneKeyAPI, which returns null.
 */
#region Using Directives


#endregion

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// The class has no instance members, so callers use it only through its static properties. It
	/// is not marked static, so it can still be instantiated.
	/// </summary>
	public class WebUrl1
	{
		public static string ServerAssitantUpdate
		{
			get
			{
				return "";
			}
		}

		public static string ServeriTunesOffsetCig
		{
			get
			{
				return "";
			}
		}

		public static string ServeriTunesOffsetSCInfo
		{
			get
			{
				return "";
			}
		}

		public static string ServerSoftInfo
		{
			get
			{
				return "";
			}
		}

		public static string ServerSoftUpdate
		{
			get
			{
				return "";
			}
		}

		public static string ServerSettings
		{
			get
			{
				return "";
			}
		}

		public static string ServerGrappaData
		{
			get
			{
				return "";
			}
		}

		public static string ServerAuthorize
		{
			get
			{
				return "";
			}
		}

		public static string ServerLookupAppInfo
		{
			get
			{
				return "";
			}
		}

		/// <summary>
		/// Unlike the other properties, this one returns null rather than an empty string.
		/// string.IsNullOrEmpty treats the two alike, but a plain null check or a member access
		/// such as Length behaves differently: Length throws NullReferenceException here.
		/// </summary>
		public static string ServerOneKeyAPI => null;

		public static string ServerPopMsg
		{
			get
			{
				return "";
			}
		}

		public static string ServerInstall
		{
			get
			{
				return "";
			}
		}

		public static string PostDownloadStatus
		{
			get
			{
				return "";
			}
		}

		public static string PostDeviceInfo
		{
			get
			{
				return "";
			}
		}

		public static string PostAssistantInfo
		{
			get
			{
				return "";
			}
		}

		public static string PostInstalledSoft
		{
			get
			{
				return "";
			}
		}

		#region 资源

		/// <summary>
		/// The Resource* properties in this region each return an empty string. Building a download
		/// or file path by appending to one of them therefore yields only the appended part.
		/// </summary>
		public static string ResourceAppPayment
		{
			get
			{
				return "";
			}
		}

		public static string ResourceDownHeader
		{
			get
			{
				return "";
			}
		}

		public static string ResourceScreenShotShell
		{
			get
			{
				return "";
			}
		}
		public static string ResourceScreenShotMounterIni
		{
			get
			{
				return "";
			}
		}
		public static string ResourceRegular
		{
			get
			{
				return "";
			}
		}

		public static string ResourceiTunesDriverDown32
		{
			get
			{
				return "";
			}
		}

		public static string ResourceiTunesDriverDown64
		{
			get
			{
				return "";
			}
		}

		public static string ResourceSitePlist
		{
			get
			{
				return "";
			}
		}

		public static string ResourceSiteApp
		{
			get
			{
				return "";
			}
		}

		public static string ResourceSiteAppShare
		{
			get
			{
				return "";
			}
		}

		public static string ResourceSiteWallpaper
		{
			get
			{
				return "";
			}
		}
		#endregion

		#region 页面

		/// <summary>
		/// The Page* properties follow the same pattern, each returning an empty string. Comparing
		/// any two of them with == gives true even though their names differ.
		/// </summary>
		public static string PageFeedback
		{
			get
			{
				return "";
			}
		}

		public static string PageWelcome
		{
			get
			{
				return "";
			}
		}

		public static string PageFAQ
		{
			get
			{
				return "";
			}
		}

		public static string PageRegisterAppleID
		{
			get
			{
				return "";
			}
		}

		public static string PageNoDevice
		{
			get
			{
				return "";
			}
		}

		public static string PageInstallFailed
		{
			get
			{
				return "";
			}
		}

		public static string PageHome
		{
			get
			{
				return "";
			}
		}

		public static string PageJailbreak
		{
			get
			{
				return "";
			}
		}

		public static string PagePhotoRepair
		{
			get
			{
				return "";
			}
		}

		public static string PageNote
		{
			get
			{
				return "";
			}
		}

		public static string PageInstalliTunes
		{
			get
			{
				return "";
			}
		}

		public static string PageUnInstalliTunes
		{
			get
			{
				return "";
			}
		}

		public static string PageTuiPhotoHelp
		{
			get
			{
				return "";
			}
		}

		#endregion

		/// <summary>
		/// From here to the end, the China* properties and ServerTui use the same empty-string
		/// getter, so none of them can be told apart by value.
		/// </summary>
		public static string ChinaAppDetail
		{
			get
			{
				return "";
			}
		}

		public static string ChinaCarrierHelper
		{
			get
			{
				return "";
			}
		}

		public static string ChinaCarrierTheme
		{
			get
			{
				return "";
			}
		}

		public static string ChinaCarrierNotVaild
		{
			get
			{
				return "";
			}
		}

		public static string ChinaMusicSearchKey
		{
			get
			{
				return "";
			}
		}

		public static string ServerTui
		{
			get
			{
				return "";
			}
		}

		public static string ChinaTuiDownload
		{
			get
			{
				return "";
			}
		}

		public static string ChinaRubbishUserCount
		{
			get
			{
				return "";
			}
		}

		public static string ChinaRubbishUnClearApp
		{
			get
			{
				return "";
			}
		}

		public static string ChinaGetAppData
		{
			get
			{
				return "";
			}
		}

		public static string ChinaGetAppUrl
		{
			get
			{
				return "";
			}
		}

		public static string ChinaMoreHome
		{
			get
			{
				return "";
			}
		}

		public static string ChinaMoreTui
		{
			get
			{
				return "";
			}
		}

		public static string ChinaMoreApp
		{
			get
			{
				return "";
			}
		}

		public static string ChinaYueYuZhuShou
		{
			get
			{
				return "";
			}
		}

		/// <summary>
		/// SalesInfoUrl is the last member and, like the others, returns an empty string. A caller
		/// that tests it with string.IsNullOrEmpty takes its empty branch.
		/// </summary>
		public static string SalesInfoUrl
		{
			get
			{
				return "";
			}
		}
	}
}
