/*
 * Checks for a newer program version, either in this process against the update URL or by starting
 * a helper executable placed under the app folder. A static constructor starts a daily timer that
 * runs a silent check. CheckUpdate calls DoCheckUpdate, which queues CheckUpdateThread on the
 * thread pool when the helper is absent. Otherwise it calls CheckUpdateTimingMode, which writes a
 * JSON cache file and starts the helper with positional arguments. CheckUpdateThread stores its
 * findings in the static NewestVersion, IsNewestVersion and IsForceUpdate before it raises
 * UpdateCallback.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Timers;
using System.Windows.Forms;
using Timer = System.Timers.Timer;

namespace quameVik.Android
{
	public class UpdateEventArgs : EventArgs
	{
		public bool Force;
	}

	public class MyUpdate
	{
		/// <summary>
		/// Raised from a thread-pool thread with the server's UpdateDetailPhp as sender, so
		/// handlers that touch UI must marshal to the UI thread.
		/// </summary>
		public static event EventHandler<UpdateEventArgs> UpdateCallback;

		/// <summary>Raised when a check asked to be told finds this version the newest; the sender is the text to show.</summary>
		public static event EventHandler NewestVersionCallback;

		private static DateTime _lastCheckUpdateTime = DateTime.MinValue;

		private static Timer _timerUpdate = null;

		public static string NewestVersion { get; set; } = string.Empty;

		public static bool IsNewestVersion { get; set; } = true;

		public static bool IsForceUpdate { get; set; } = false;

		public static bool CanShowRedDoc { get; set; } = true;

        /// <summary>
        /// Sent to the helper as its incremental-update flag, "1" or "0".
        /// </summary>
        public static bool IncrementalUpdate { get; set; } = false;


        public static string PathHelper
		{
			get
			{
                return Path.Combine(CoreFoundation.Folder.AppFolder, "update/helper.exe");
			}
		}

		/// <summary>
		/// The interval is 86,400,000 ms, so the first timed check fires a day after the class is
		/// first used. Timed checks pass false, so they never show the newest-version message.
		/// </summary>
		static MyUpdate()
		{
			_timerUpdate = new Timer();
			_timerUpdate.Interval = 24 * 3600 * 1000;
			_timerUpdate.Elapsed += new ElapsedEventHandler(delegate
				{
					CheckUpdate(false);
				});
			_timerUpdate.Start();

		}

		public static void BringLiveUpdateToFront()
		{
			// The message target name is the fixed prefix plus the executable's name without
			// extension.
			var p = "Airdroid_LiveUpdate_Helper" + Path.GetFileNameWithoutExtension(Application.ExecutablePath);
			CoreFoundation.Common.DoSendMessage(null, p, "show");
		}

		public static void CheckUpdate(bool showIsNewestVersionWindow, bool autoUpdate = false)
		{
			DoCheckUpdate(showIsNewestVersionWindow, autoUpdate);
		}

		private static void ShowIsNewestVersionWindow()
		{
			var handler = NewestVersionCallback;
			if (handler != null)
				handler(CoreFoundation.LanguageInterface.Instance().GetString("airdroid_is_newest_version"), EventArgs.Empty);
		}

		private static string AddParamBasicInfo(string url)
		{
			return new WebHelperImpl(null).AppendBasicUrlInfo(url);
		}

		private static string AddParamForCheckUpdate(string url)
		{
			var lan = AirHelper.ConvertLanguageName(CoreFoundation.LanguageInterface.Instance().CurrentLanguage.LangName);
            var appType = "1";
			// Run types not listed keep the default "1".
			switch (CoreFoundation.Folder.AppType)
			{
				case CoreFoundation.RunType.AirDroidCast:
					appType = "AirDroidCast";
					break;
				case CoreFoundation.RunType.AAHelper:
					appType = "AirDroidDeploy";
					break;
				case CoreFoundation.RunType.AirDroid:
				case CoreFoundation.RunType.AirDroidBusiness:
					appType = "1";
					break;
				default:
					break;
			}
			var pairs = new Dictionary<object, object>();
			pairs.Add("app_id", CoreFoundation.Common.GetSoftVersion());
			pairs.Add("app_ver_id", CoreFoundation.Common.GetSoftVersionInt());
			pairs.Add("build_number", appType);
			pairs.Add("lang", lan);
			pairs.Add("channel_id", CoreFoundation.Common.GetChannelID());
            pairs.Add("OSversion", CoreFoundation.OSHelper.OSVersion.ToString());
			pairs.Add("enterprise",  "1");
			pairs.Add("totalMemory", "0");
			return CoreFoundation.ServerTool.CreateUrl(url, pairs);
		}

		public static void CheckUpdateThread(object state)
		{
			try
			{
				// State must be a boxed bool. Any other value throws, and the catch below logs it.
				var showIsNewestVersionWindow = (bool)state;
				GetParam();
                var data = CoreFoundation.ServerTool.GetDataFromServer<UpdateDetailPhp>(AddParamForCheckUpdate(AirSetting.UrlCheckForUpdate), null, 15, null, CoreFoundation.DesVersion.v0);
				// A missing response, a code other than 1 or an empty download URL is treated as
				// no update available.
				if (data == null || data.Code != 1 || data.Data == null || string.IsNullOrEmpty(data.Data.url_download))
				{
					if (showIsNewestVersionWindow)
					{
						ShowIsNewestVersionWindow();
					}
					return;
				}
				// An empty app_ver leaves the previous NewestVersion in place.
				if (!string.IsNullOrEmpty(data.Data.app_ver))
				{
					NewestVersion = data.Data.app_ver;
				}
				var eventArgs = new UpdateEventArgs();
				IsNewestVersion = false;
				IsForceUpdate = eventArgs.Force;
				var handler = UpdateCallback;
				if (handler != null)
				{
					handler(data, eventArgs);
				}
			}
			catch (Exception ex)
			{
                // Failures are only logged, so neither callback is raised for them.
                CoreFoundation.Common.LogException(ex.ToString(), "checkupdate");
			}
		}

		private static void DoCheckUpdate(bool showIsNewestVersionWindow = true, bool autoUpdate = false)
		{
			// The name shown for the helper is the executable's file name, replaced by its
			// FileDescription when that is present.
			var p = Path.GetFileNameWithoutExtension(Application.ExecutablePath);
			var info = FileVersionInfo.GetVersionInfo(Application.ExecutablePath);
			if (!string.IsNullOrEmpty(info.FileDescription))
			{
				p = info.FileDescription;
			}
			// Without the live-update helper beside the program, the check runs here.
			if (!File.Exists(PathHelper))
			{
				System.Threading.ThreadPool.QueueUserWorkItem(CheckUpdateThread, showIsNewestVersionWindow);
				return;
			}
			CheckUpdateTimingMode(showIsNewestVersionWindow, true, p, Application.ExecutablePath, autoUpdate);
		}

		private static Dictionary<object, object> GetParam()
		{
			var pairs = new Dictionary<object, object>();
			return pairs;
		}

		private static void CheckUpdateTimingMode(bool showIsNewestVersionWindow, bool isLoginForm, string showName, string filePath, bool autoUpdate)
		{
			try
			{
				// An executable whose name starts with "Helper" does not launch the update helper;
				// for any other name, the check proceeds.
				if (Path.GetFileNameWithoutExtension(filePath).StartsWith("Helper",
				StringComparison.OrdinalIgnoreCase))
				{
					return;
				}
				var urlCheckUpdate = AddParamForCheckUpdate(AirSetting.UrlCheckForUpdate);
				var urlOfficialWebsite = AddParamBasicInfo(AirSetting.UrlOfficialWebsite);
				// GetParam returns an empty dictionary, so the cache file holds the JSON of an
				// empty map.
				var paramJson = CoreFoundation.MyJson.ConvertToJsonString(GetParam(), true);
				var cachePath = Path.Combine(CoreFoundation.Folder.CacheFolder, "CheckForUpdate.json");
                // The cache folder is checked first so that Serialize can write into it.
                CoreFoundation.Folder.CheckFolder(CoreFoundation.Folder.CacheFolder);
				CoreFoundation.Common.Serialize(cachePath, paramJson);
                var user = string.Empty;
                var id = string.Empty;
                // With no signed-in user, the user and id arguments stay empty.
                if (AirSocket.Instance.User != null)
                {
                    user = AirSocket.Instance.User.Account;
                    id = AirSocket.Instance.User.ID;
                }

                var helperPath = PathHelper;
				// The helper reads these by position, so their order must not change. The isTiming
				// argument is "0" when the caller asked to see the newest-version message and "1"
				// otherwise, and showName is quoted so a name with spaces stays one argument.
				var args = new string[]
				{
					//inipath
					AirSetting.PathIniPath,
					// isTiming
					showIsNewestVersionWindow?"0" : "1",
					//fileName
					filePath,
					//showName
					string.Format("\"{0}\"", showName),
					//urlCheckUpdate
					urlCheckUpdate,
					//md5
					"",
					//is64
					CoreFoundation.Common.IsX64?"1":"0",
					//autoUpdate
					autoUpdate?"1":"0",
					"0",
					//incremental_update
					IncrementalUpdate?"1":"0",
					"1",
					//jsonPath
					cachePath,
					//updateLog
					urlOfficialWebsite,
					//user
					user,
					//id
					id

				};

				CoreFoundation.Common.ProcessStart(helperPath, args);
			}
			catch (Exception ex)
			{
				CoreFoundation.Common.LogException(ex.ToString(), "start checkupdate thread exception");
			}
		}
	}
}
