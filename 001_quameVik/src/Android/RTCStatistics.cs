/*
 * Keeps one statistics object per WebRTC session key in a locked static dictionary and clears it
 * when a session starts. While a timer runs, it counts fps, QP and encode-time samples from the
 * client's OnFps event. At the end it posts one form of timings, device identities, transport and
 * video figures to a server on a separate thread. ResetStatistics or Instance pick the entry by
 * the key from GetKey, and StartTimer attaches it to an MqttRTCClient. ReportFpsCollection(long)
 * turns the closing state into an RTCError, and ReportFpsCollection(RTCError) queues the upload.
 * Fps duration and interval, and the signalling types, are static values that
 * GetConfigForWebRtcPfs refreshes from the batch config endpoint.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Threading;
using quameVik.CoreFoundation;
using System.IO;
using System.Drawing;
using System.Timers;

namespace quameVik.Android
{
	public class RTCStatistics
	{
		/// <summary>
		/// Guards the HasReport check-and-set in ReportFpsCollection, so two concurrent closing
		/// calls cannot both queue a final report.
		/// </summary>
		object strLock = new object ();

		/// <summary>
		/// Get and Instance hold this lock around the lookup and insert, so two threads asking for
		/// the same key share one object.
		/// </summary>
		static object mInstanceBlock = new object ();
		static Dictionary<string, RTCStatistics> mInstanceForShareCode = new Dictionary<string, RTCStatistics> ();

		/// <summary>
		/// Fallback error code that ReportFpsCollection(long) uses when neither the client nor the
		/// device gave one; Reset sets it back to 0.
		/// </summary>
		public long ErrCode = 0;
		public bool IsWebRTC = false;
		public bool IsSource = false;

		/// <summary>
		/// Defaults are 60 and 1; the constructor copies them into Duration and Interval, so a
		/// change made later only affects instances created after it.
		/// </summary>
		public static int FpsDuration { get; set; } = 60; // s
		public static int FpsInterval { get; set; } = 1; // s

		/// <summary>
		/// Entries created here have a null Device and an empty LogKey, so LogClearByKey and
		/// LogAddByKey do nothing for them.
		/// </summary>
		public static RTCStatistics Get (string strKey)
		{
			RTCStatistics ret = null;
			lock (mInstanceBlock) {
				if (!mInstanceForShareCode.ContainsKey (strKey)) {
					mInstanceForShareCode [strKey] = new RTCStatistics (null);
				}
				ret = mInstanceForShareCode [strKey];
			}
			return ret;
		}

		/// <summary>
		/// Builds the dictionary key. A source session gets "source-" plus the share code, or a
		/// fresh 32-hex GUID. Otherwise the share code comes from the argument, the device's
		/// unique_id when the Folder cast flag is set, or dev.share_code. If it is still empty and
		/// a device is given, the key is the device id/mirror-type string. Example: a device with
		/// share_code "ab12" and no argument gives "client-ab12". A generated GUID makes every call
		/// return a new key, so Instance creates a new entry each time.
		/// </summary>
		public static string GetKey (AirDevice dev, string strShareCode = "", bool isSource = false)
		{
			string key = string.Empty;
			if (isSource) {
				if (string.IsNullOrEmpty (strShareCode)) {
					strShareCode = Guid.NewGuid ().ToString ("N");
				}
				key = string.Format ("source-{0}", strShareCode);
			} else {
				// Under the cast flag, unique_id replaces any share code that was passed in; if
				// unique_id is empty, the device-id branch below is used.
				if (Folder.IsAirDroidCast && dev != null) {
					strShareCode = dev.unique_id;
				} else if (string.IsNullOrEmpty (strShareCode) && dev != null && !string.IsNullOrEmpty (dev.share_code)) {
					strShareCode = dev.share_code;
				}
				if (dev != null && string.IsNullOrEmpty (strShareCode)) {
					if (!string.IsNullOrEmpty (dev.DeviceIDAndMirrorTypeOrigin)) {
						key = dev.DeviceIDAndMirrorTypeOrigin;
					} else if (!string.IsNullOrEmpty (dev.DeviceIDAndMirrorType)) {
						key = dev.DeviceIDAndMirrorType;
					} else {
						key = Guid.NewGuid ().ToString ("N");
					}
				} else {
					if (string.IsNullOrEmpty (strShareCode)) {
						strShareCode = Guid.NewGuid ().ToString ("N");
					}
					key = string.Format ("client-{0}", strShareCode);
				}
			}
			return key;
		}

		/// <summary>
		/// Replaced by GetConfigForWebRtcPfs only when the server string parses as an RTCSignalType
		/// name; otherwise the current value stays.
		/// </summary>
		public static RTCSignalType PreferSignalType { get; set; } = RTCSignalType.mqtt;
		public static RTCSignalType SignalType { get; set; } = RTCSignalType.wss;

		/// <summary>
		/// Chooses the product from the build flags and the device's SOS flag. Under the cast flag
		/// the feature type is forced to Cast. Otherwise a None feature type is taken from the
		/// device's MirrorRootMod. Before the lookup it marks the device as having no image and
		/// clears its error.
		/// </summary>
		public static RTCStatistics ResetStatistics (AirDevice dev, string shareCode = "", bool isWebRTC = true, MqttFeatureType featureType = MqttFeatureType.None, bool isSource = false)
		{
			bool isSOS = dev?.IsSOS ?? false;
			var product = RTCProduct.None;
			if (Folder.IsAirDroidCast) {
				product = RTCProduct.Cast;
				featureType = MqttFeatureType.Cast;
			} else {
				if (Folder.IsAirDroidBusiness) product = isSOS ? RTCProduct.BusinessSOS : RTCProduct.Business;
				else product = isSOS ? RTCProduct.PersonalSOS : RTCProduct.Personal;
				if (featureType == MqttFeatureType.None && dev != null && dev.AirMirror != null) {
					featureType = (MqttFeatureType)dev.AirMirror.MirrorRootMod;
				}
			}

			if (dev != null) {
				if (dev.AirMirror != null) {
					dev.AirMirror.HasImage = false;
					dev.AirMirror.IsWebRTC = isWebRTC;
					// A new SessionID is created unless the cast flag is set and this is a client,
					// so cast clients keep the session id they already have.
					if (!Folder.IsAirDroidCast || isSource) {
						dev.AirMirror.SessionID = Guid.NewGuid ().ToString ("N");
					}
				}
				dev.ErrCode = AirErrorCode.None;
				// Must run before Instance below: with no share code, GetKey reads this value.
				// Example: device_id "d1" with RemoteControl gives "d1-RemoteControl".
				dev.DeviceIDAndMirrorTypeOrigin = string.Format ("{0}-{1}", dev.device_id, featureType.ToString ());
			}

			var stics = Instance (dev, shareCode, isSource);
			// Reset replaces Timestamps, so the start time is stamped after it; Product,
			// FeatureType and the flags are also set afterwards because Reset leaves them alone.
			stics.Reset ();
			stics.Product = product;
			stics.FeatureType = featureType;
			stics.IsWebRTC = isWebRTC;
			stics.IsSource = isSource;
			stics.Timestamps.Start = DateTime.UtcNow;
			return stics;
		}

		/// <summary>
		/// Computes the key inside the lock. A new entry gets that key as LogKey. An existing entry
		/// is rebound to the latest non-null device, so reports describe the device the session
		/// currently uses.
		/// </summary>
		public static RTCStatistics Instance (AirDevice dev, string strShareCode = "", bool isSource = false)
		{
			RTCStatistics ret = null;
			lock (mInstanceBlock) {
				string key = GetKey (dev, strShareCode, isSource);
				if (!mInstanceForShareCode.ContainsKey (key)) {
					mInstanceForShareCode [key] = new RTCStatistics (dev) { LogKey = key };
				}
				ret = mInstanceForShareCode [key];
				if (dev != null && ret.Device != dev) {
					ret.Device = dev;
				}
			}
			return ret;
		}

		/// <summary>
		/// Uses the client key with an empty share code, so only entries keyed from the device's
		/// own share_code, unique_id or device id strings are matched. Source entries and GUID keys
		/// are left in place.
		/// </summary>
		public static void Remove (AirDevice dev)
		{
			string key = GetKey (dev, "", false);
			if (mInstanceForShareCode.ContainsKey (key)) {
				mInstanceForShareCode.Remove (key);
			}
		}

		/// <summary>
		/// One request item per config key: the key, the current region name (for example "US"),
		/// and the PC device type setting as an integer.
		/// </summary>
		public static Dictionary<object, object> CreateKey (string strKey)
		{
			Dictionary<object, object> params_ = new Dictionary<object, object> ();
			params_.Add ("key", strKey);
			params_.Add ("region", System.Globalization.RegionInfo.CurrentRegion.Name);
			params_.Add ("type", Common.GetInteger (AirSetting.PC_DEVICE_TYPE));
			return params_;
		}

		public static List<object> GetConfig (params string [] arrConfigKey)
		{
			return GetConfigByUrl (string.Empty, arrConfigKey);
		}

		/// <summary>
		/// Sends every key in one batch request, using the batch config URL when url is empty.
		/// Returns an empty list when the response or its Data is null. Callers read the results by
		/// position, in the order the keys were given.
		/// </summary>
		public static List<object> GetConfigByUrl (string url, params string [] arrConfigKey)
		{
			List<object> ret = new List<object> ();

			List<object> keyAndRegions = new List<object> ();
			foreach (var key in arrConfigKey) {
				keyAndRegions.Add (CreateKey (key));
			}

			if (string.IsNullOrEmpty (url)) url = UrlConfigGetBatch;

			var jsonObj = ServerTool.GetDataFromServer<List<object>> (url, keyAndRegions,
				15, PKey, DesVersion.v5);
			if (jsonObj != null && jsonObj.Data != null) {
				ret = jsonObj.Data;
			}
			return ret;
		}

		/// <summary>
		/// Always returns true, and any exception is swallowed. Item 0 sets the fps duration and
		/// interval. Item 1 picks the cast or the remote-control signalling strings based on the
		/// cast flag. If item 0 fails to deserialize, the method returns before item 1 is read.
		/// </summary>
		public static bool GetConfigForWebRtcPfs (object state = null)
		{
			bool ret = true;
			try {
				var ojsons = GetConfig (new string [] { "rootfs_frame_info", "rootfs_prefers" });
				if (ojsons.Count == 0) return ret;

				if (ojsons.Count >= 1) {
					var objRtcFpsCollection = MyJson.DeserializeFromObject<RTCFpsCollection> (ojsons [0]);
					if (objRtcFpsCollection == null) return ret;

					FpsDuration = objRtcFpsCollection.duration;
					FpsInterval = objRtcFpsCollection.interval;
				}

				if (ojsons.Count >= 2) {
					var prefers = MyJson.DeserializeFromObject<RTCPrefersForPC> (ojsons [1]);
					if (prefers == null) return ret;

					string strPrefer_type = string.Empty;
					string strSignal_type = string.Empty;

					if (Folder.IsAirDroidCast) {
						strPrefer_type = prefers.cast_prefer_signaling_type;
						strSignal_type = prefers.cast_signaling_type;
					} else {
						strPrefer_type = prefers.rs_prefer_signaling_type;
						strSignal_type = prefers.rs_signaling_type;
					}

					RTCSignalType enum_signal_type = RTCSignalType.mqtt;
					// Enum.TryParse is case-sensitive here; an empty or unknown string leaves the
					// current static value unchanged.
					if (Enum.TryParse (strPrefer_type, out enum_signal_type)) {
						PreferSignalType = enum_signal_type;
					}
					if (Enum.TryParse (strSignal_type, out enum_signal_type)) {
						SignalType = enum_signal_type;
					}
				}
			} catch { }

			return ret;
		}

		string logKey;

		/// <summary>
		/// The timestamp is reset even when there is no key, so the next LogAddByKey measures from
		/// this point.
		/// </summary>
		public void LogClearByKey ()
		{
			timestampLast = DateTimeOffset.UtcNow;
			if (string.IsNullOrEmpty (LogKey)) {
				return;
			}
			MyLog.LogClearByKey (LogKey);
		}

		/// <summary>
		/// Passes the seconds since the previous log call; for example, 250 ms later it passes
		/// 0.25.
		/// </summary>
		public void LogAddByKey (string msg)
		{
			if (string.IsNullOrEmpty (LogKey)) {
				return;
			}
			MyLog.LogAddByKey (LogKey, msg, DateTimeOffset.UtcNow.Subtract (timestampLast).TotalSeconds);
			timestampLast = DateTimeOffset.UtcNow;
		}

		/// <summary>
		/// Clears the error, the timestamps and the report flag, then rebuilds the fps buckets. It
		/// creates a client if there is none and resets its RTC state. Device, Product and
		/// Duration/Interval are not touched.
		/// </summary>
		public void Reset ()
		{
			ErrCode = 0;
			Timestamps = new RTCTimestamps ();
			HasReport = false;
			fpsCollect ();
			if (Client == null) {
				Client = new MqttRTCClient ();
			}
			Client.ResetRTC ();

			LogClearByKey ();
		}

		public string LogKey {
			get { return logKey; }
			set { logKey = value; }
		}

		public bool HasReport { get; set; } = false;

		public RTCTimestamps Timestamps { get; set; } = new RTCTimestamps ();

		public RTCProduct Product { get; set; }

		public MqttFeatureType FeatureType { get; set; } = MqttFeatureType.RemoteControl;

		public int Duration { get; set; }

		public int Interval { get; set; }

		DateTimeOffset timestampLast = DateTimeOffset.UtcNow;

		public MqttRTCClient Client { get; set; }

		public AirDevice Device { get; set; }

		public RTCStatistics (AirDevice dev) : this (RTCProduct.None, dev)
		{
		}

		/// <summary>
		/// Duration and Interval copy the static config at this moment; GetConfigForWebRtcPfs does
		/// not update them afterwards.
		/// </summary>
		public RTCStatistics (RTCProduct product, AirDevice dev)
		{
			logKey = string.Empty;
			fpsDictionary = new Dictionary<int, int> ();
			qpList = new List<double> ();
			encodeTimeList = new List<double> ();
			lastDeleteTime = DateTime.Now;

			Product = product;
			Device = dev;

			Duration = FpsDuration;
			Interval = FpsInterval;
		}

		/// <summary>
		/// 收集数据
		/// </summary>
		void fpsCollect ()
		{
			// Rebuilds the histogram in insertion order 0, 1, 6, 11 … 56, 61. Key 0 counts zero
			// fps, 61 counts above 60, and each key k from 1 to 56 covers k to k+4. Example: 7 fps
			// lands in 6, and 60 fps lands in 56.
			fpsDictionary.Clear ();
			qpList.Clear ();
			encodeTimeList.Clear ();

			fpsDictionary [0] = 0;
			for (int i = 1; i < 60; i += 5) {
				fpsDictionary [i] = 0;
			}
			fpsDictionary [61] = 0;
		}

		/// <summary>
		/// Timer ticks since StartTimer; the report's duration is Interval × ticks, so Interval 1
		/// with 90 ticks sends "90".
		/// </summary>
		int fpsTimerTick;

		/// <summary>
		/// Runs on a timer thread for each tick: it counts the tick, tries log cleanup and asks the
		/// client to print its RTC state.
		/// </summary>
		void FpsTimer_Elapsed (object sender, ElapsedEventArgs e)
		{
			fpsTimerTick++;
			DeleteLog ();
			if (Client != null) Client.PrintRtcState ();
		}

		DateTime lastDeleteTime;

		/// <summary>
		/// Runs at most once per 10 minutes of local time, measured from construction or the last
		/// cleanup. It deletes only top-level files in the log folder that match the pattern and
		/// whose name contains "_mqtt_webrtc". lastDeleteTime only moves when the folder exists.
		/// </summary>
		void DeleteLog ()
		{
			try {
				var now = DateTime.Now;
				if (now.Subtract (lastDeleteTime).TotalMinutes < 10) {
					return;
				}
				if (!Directory.Exists (Folder.LogFolder)) {
					return;
				}
				lastDeleteTime = DateTime.Now;
				var paths = Directory.GetFiles (Folder.LogFolder, "*.xz.log_*.txt", System.IO.SearchOption.TopDirectoryOnly);
				foreach (var path in paths) {
					if (Path.GetFileName (path).Contains ("_mqtt_webrtc")) {
						Utility.DeleteFile (path);
					}
				}
			} catch (Exception ex) {
				Common.LogException (ex, "DeleteLog");
			}
		}

		System.Timers.Timer fpsTimer;
		Dictionary<int, int> fpsDictionary;
		List<double> qpList;
		List<double> encodeTimeList;

		/// <summary>
		/// Keeps the timer object and its Elapsed handler for reuse and detaches from the current
		/// client's OnFps, so the histogram stops changing.
		/// </summary>
		public void StopTimer ()
		{
			if (fpsTimer != null) {
				fpsTimer.Stop ();
			}
			if (Client != null) {
				Client.OnFps -= FpsInHandler;
			}
		}

		/// <summary>
		/// A null client is ignored. The timer is stopped before the buckets and tick count are
		/// cleared, so earlier ticks are not counted.
		/// </summary>
		public void StartTimer (MqttRTCClient client)
		{
			if (client == null) return;
			this.Client = client;
			this.Client.OnFps += FpsInHandler;

			if (fpsTimer == null) {
				fpsTimer = new System.Timers.Timer ();
				fpsTimer.Elapsed += FpsTimer_Elapsed;
			}
			fpsTimer.Stop ();

			fpsCollect ();

			fpsTimerTick = 0;

			// Interval is in seconds, so 1 gives 1000 ms. System.Timers.Timer rejects a zero
			// interval, so Interval must be at least 1. The timer repeats by default.
			fpsTimer.Interval = this.Interval * 1000;
			fpsTimer.Start ();
		}

		/// <summary>
		/// Each event adds to exactly one bucket. QP and encode time are stored in pairs, up to
		/// 100000 each; qpList's count decides for both lists.
		/// </summary>
		void FpsInHandler (object sender, RTCEventArgs e)
		{
			try {
				if (e.Fps == 0) {
					fpsDictionary [0] += 1;
				} else if (e.Fps > 60) {
					fpsDictionary [61] += 1;
				} else {
					// This relies on the dictionary enumerating keys in ascending insertion order.
					// The first key after 0 with Fps <= key + 4 takes the sample.
					foreach (var item in fpsDictionary) {
						if (item.Key > 0 && e.Fps <= item.Key + 4) {
							fpsDictionary [item.Key] += 1;
							break;
						}
					}
				}
				if (qpList.Count < 100000) {
					qpList.Add (e.AvgQpValue);
					encodeTimeList.Add (e.AvgEncodeTime);
				}
			} catch (Exception ex) {
				Common.LogException (ex, "FpsInHandler");
			}
		}

		/// <summary>
		/// Joins candidates as "ip:port:type:protocol" with ";" between them; an empty dictionary
		/// gives "".
		/// </summary>
		string GetCandidateDetail (Dictionary<string, RTCCandidate> dictCandidate)
		{
			StringBuilder sb = new StringBuilder ();
			foreach (var item in dictCandidate.Values) {
				if (sb.Length > 0) {
					sb.Append (";");
				}
				sb.Append (string.Format ("{0}:{1}:{2}:{3}", item.ip, item.port,
					item.candidateType, item.protocol));
			}
			return sb.ToString ();
		}

		/// <summary>
		/// Uses the client's target device when there is one, and reports only WebRTC sessions.
		/// Order of precedence: an explicit code; then, if an image arrived, UserClose for success
		/// or user cancel, otherwise the client status plus the device error; then the device
		/// error; then this object's ErrCode; then ConnectionClosed as the code. Example: with no
		/// image and all codes 0, ErrCode becomes ConnectionClosed's number.
		/// </summary>
		public RTCError ReportFpsCollection (long code = 0)
		{
			var err = new RTCError ();
			var dev = Device;
			if (Client?.TargetDevice != null) {
				dev = Client.TargetDevice;
			}
			if (dev != null) {
				if (IsWebRTC || (dev.AirMirror != null && dev.AirMirror.IsWebRTC)) {
					if (code != 0) {
						err.ErrCode = code.ToString ();
					} else if (Client != null && Client.HasImage) {
						if (Client.ErrorStatus == RTCStatus.Success || (dev != null && dev.ErrCode == AirErrorCode.VncLinkDeviceCancel)) {
							err.Status = RTCStatus.UserClose;
						} else {
							err.Status = Client.ErrorStatus;
							err.ErrCode = ((long)dev.ErrCode).ToString ();
						}
					} else if (dev != null && dev.ErrCode != 0) {
						// This device error returns the RTCError without sending anything.
						if (dev.ErrCode == AirErrorCode.LoginDifferentDeviceId) {
							return err;
						} else {
							err.ErrCode = ((long)dev.ErrCode).ToString ();
						}
					} else if (ErrCode != 0) {
						err.ErrCode = ErrCode.ToString ();
					} else {
						err.ErrCode = (((int)RTCStatus.ConnectionClosed)).ToString ();
					}
					// Source sessions send only after an image was received; client sessions
					// always send. The RTCError is returned either way.
					if (!IsSource || (Client != null && Client.HasImage)) {
						ReportFpsCollection (err);
					}
				}
			}
			return err;
		}

		/// <summary>
		/// Returns early unless the Folder product flag checked here is set, and also on privatized
		/// deployments.
		/// </summary>
		public void ReportFpsCollection (RTCError error)
		{
			if (!Folder.IsAirDroid)
				return;

			if (AirSetting.IsPrivatizationDeployment)
				return;

			lock (strLock) {
				if (HasReport) {
					return;
				}

				// A FirstConnected report leaves HasReport false, so it can be followed by the
				// final report. Any other status, or null, blocks further reports until Reset.
				if (error == null || error.Status != RTCStatus.FirstConnected) {
					HasReport = true;
				}

				ThreadMgr.StartWithPara (FpsCollectionThread, error);
			}
		}

		/// <summary>
		/// Builds the form on a worker thread. Any exception while reading the client, the device
		/// or the stats is logged, and nothing is uploaded.
		/// </summary>
		void FpsCollectionThread (object objErr)
		{
			try {
				RTCError error = objErr as RTCError;

				RTCTimestamps timestamps = this.Timestamps;

				// For final reports, the end time is stamped and the timer stopped before anything
				// is read, so the tick count and buckets no longer change.
				if (error.Status != RTCStatus.FirstConnected) {
					timestamps.End = DateTime.UtcNow;
				}

				Dictionary<object, object> data = new Dictionary<object, object> ();

				if (error.Status != RTCStatus.FirstConnected) {
					StopTimer ();
				}

				// Source sessions add 100 to the status value; a status of value 2 is sent as
				// "102".
				data.Add ("status", (((int)error.Status) + (this.Client.IsSource ? 100 : 0)).ToString ());
				data.Add ("webrtc_code", error.ErrCode);
				var dev = Device;
				// Uses the device's SessionID when it is set, otherwise the client's streaming
				// key.
				data.Add ("client_session", string.IsNullOrEmpty (dev.SessionID) ? this.Client.StreamingKey : dev.SessionID);
				data.Add ("detectiontime", System.DateTime.UtcNow.ToString ("yyyy-MM-ddTHH:mm:ss.fffZ"));
				data.Add ("product", ((int)this.Product).ToString ());
				data.Add ("stype", ((int)FeatureType).ToString ());

				// When this PC is the source, its details go in the android_* fields and the
				// remote device's in the phone_* fields. For a client the two sides are swapped.
				if (this.Client.IsSource) {
					data.Add ("android_id", AirSetting.PC_DEVICE_TYPE);
					data.Add ("android_uid", AirHelper.GetUniqueIDHexMd5 ());
					data.Add ("android_userid", AirSocket.Instance.User == null ? "0" : AirSocket.Instance.User.ID);
					data.Add ("android_userregion", AirSocket.Instance.User == null ? "" : AirSocket.Instance.User.Country);
					data.Add ("android_username", "0");
					data.Add ("android_os", Common.GetOsType ());
					data.Add ("android_os_type", "pc");
					data.Add ("android_os_version", AirHelper.GetOsVersion ());
					data.Add ("android_app_version", Common.GetSoftVersion ());
					data.Add ("phone_type", ((int)dev.device_type).ToString ());
					data.Add ("phone_uid", string.IsNullOrEmpty (dev.unique_id) ? dev.device_id : dev.unique_id);
					data.Add ("phone_userid", dev.account_id ?? "0");
					data.Add ("phone_region", "");
					data.Add ("phone_manu", dev.manu);
					data.Add ("phone_model", dev.model);
					data.Add ("phone_os_type", GetOsTypeName ((MqttDeviceType)dev.device_type));
					data.Add ("phone_os_version", dev.os_version);
					data.Add ("phone_app_version", dev.app_version);
				} else {
					data.Add ("phone_type", AirSetting.PC_DEVICE_TYPE);
					// Personal builds send the raw unique id; other builds send its hex MD5.
					data.Add ("phone_uid", Folder.IsAirDroidPersonal ? AirHelper.GetUniqueID () : AirHelper.GetUniqueIDHexMd5 ());
					data.Add ("phone_userid", AirSocket.Instance.User == null ? "0" : AirSocket.Instance.User.ID);
					data.Add ("phone_region", AirSocket.Instance.User == null ? "" : AirSocket.Instance.User.Country);
					data.Add ("phone_manu", "0");
					data.Add ("phone_model", Common.GetOsType ());
					data.Add ("phone_os_type", "pc");
					data.Add ("phone_os_version", AirHelper.GetOsVersion ());
					data.Add ("phone_app_version", Common.GetSoftVersion ());
					data.Add ("android_id", ((int)dev.device_type).ToString ());
					data.Add ("android_uid", string.IsNullOrEmpty (dev.unique_id) ? dev.device_id : dev.unique_id);
					data.Add ("android_userid", dev.account_id ?? "0");
					data.Add ("android_userregion", "");
					data.Add ("android_username", dev.manu);
					data.Add ("android_os", dev.model);
					data.Add ("android_os_type", GetOsTypeName ((MqttDeviceType)dev.device_type));
					data.Add ("android_os_version", dev.os_version);
					data.Add ("android_app_version", dev.app_version);
				}
				// Only the first TURN URL is sent; an empty list gives "".
				data.Add ("turn_ser", this.Client.Turn.ListUrls.Count > 0 ? this.Client.Turn.ListUrls [0] : string.Empty);
				data.Add ("mouse_and_keyboard", this.Client.IsRemote ? "1" : "");
				data.Add ("local_cand_type", this.Client.LocalCandidateType);
				data.Add ("remote_cand_type", this.Client.RemoteCandidateType);
				// Stages that never happened keep DateTime.MinValue, and ToUnixMilliseconds turns
				// them into empty strings.
				data.Add ("time_start", ToUnixMilliseconds (timestamps.Start));
				data.Add ("time_share_code_success", ToUnixMilliseconds (timestamps.ShareCode));
				data.Add ("time_feature_status", ToUnixMilliseconds (timestamps.FeatureStatus));
				data.Add ("time_check_login_success", ToUnixMilliseconds (timestamps.CheckLogin));
				data.Add ("time_get_turn_cand2_success", ToUnixMilliseconds (timestamps.TurnServer2));
				data.Add ("time_start_webrtc_rtc", ToUnixMilliseconds (timestamps.StartWebRTC));
				data.Add ("time_webrtc_mqtt_match", ToUnixMilliseconds (timestamps.MqttMatch));
				data.Add ("time_webrtc_offer_or_answer", ToUnixMilliseconds (timestamps.WebrtcStart));
				data.Add ("time_webrtc_connected", ToUnixMilliseconds (timestamps.IceConnected));
				data.Add ("time_first_image", ToUnixMilliseconds (timestamps.FirstImage));
				data.Add ("time_lost_connection", ToUnixMilliseconds (timestamps.End));
				// Left empty for FirstConnected reports; otherwise it is Interval times the tick
				// count, in seconds.
				data.Add ("duration", error.Status != RTCStatus.FirstConnected ? (Interval * fpsTimerTick).ToString () : "");
				data.Add ("report_interval", (Interval).ToString ());

				// Only in China builds: adds the selected local and remote candidates' ip and
				// port, plus every gathered candidate.
				if (AirSetting.InChina) {
					var localCand = this.Client.GetLocalCandidate ();
					var remoteCand = this.Client.GetRemoteCandidate ();
					data.Add ("in_cn_selected_local_cand_ip", localCand.ip);
					data.Add ("in_cn_selected_local_cand_port", localCand.port);
					data.Add ("in_cn_selected_remote_cand_ip", remoteCand.ip);
					data.Add ("in_cn_selected_remote_cand_port", remoteCand.port);
					data.Add ("in_cn_local_cands", GetCandidateDetail (this.Client.LocalCandidateDict));
					data.Add ("in_cn_remote_cands", GetCandidateDetail (this.Client.RemoteCandidateDict));
				}
				// This URL is only reported as a field; the form itself is posted to
				// UrlWebRtcUploadData. It switches below when a source sees available outgoing
				// bitrate.
				string url = AirSetting.UrlWebRtcNewUploadStream;
				RTCTransport tmpTransport;
				RTCRtpVideo tmpRtpVideo;
				long tmpRtpVideoStreamTicks;
				Rectangle tmpRectScreen;
				// All video fields are skipped unless both the RTP video and transport stats
				// exist.
				if (this.Client.RtpVideo != null && this.Client.Transport != null) {
					tmpTransport = this.Client.Transport;
					tmpRtpVideo = this.Client.RtpVideo;
					tmpRtpVideoStreamTicks = (tmpRtpVideo.timestamp - this.Client.FirstRtpVideoTime) / 1000000; // 微秒
					if (this.Client.IsSource) {
						data.Add ("quality_limitation_durations", tmpRtpVideo.qualityLimitationDurations);
						data.Add ("quality_limitation_reason", tmpRtpVideo.qualityLimitationReason);
						data.Add ("quality_limitation_resolution_changes", tmpRtpVideo.qualityLimitationResolutionChanges.ToString ());
					}
					data.Add ("transport_type", "default");
					data.Add ("video_packetsLost", tmpRtpVideo.packetsLost.ToString ());
					data.Add ("video_packetsReceived", tmpRtpVideo.packetsReceived.ToString ());
					data.Add ("video_framesDropped", tmpRtpVideo.framesDropped.ToString ());
					data.Add ("video_framesReceived", tmpRtpVideo.framesReceived.ToString ());
					data.Add ("decoder_implementation", tmpRtpVideo.decoderImplementation);
					// Bits over stream ticks; 3,000,000 bytes over 60 ticks gives 400000. Sources
					// use bytes sent and clients bytes received. Zero or negative ticks give 0.
					data.Add ("video_bitrate", (tmpRtpVideoStreamTicks <= 0 ? 0 : ((this.Client.IsSource ? tmpTransport.bytesSent : tmpTransport.bytesReceived) * 8 / tmpRtpVideoStreamTicks)).ToString ());
					// Total decode time times 1000, divided by frames with integer truncation; 2.5
					// over 100 frames gives 25. No decoded frames gives 0.
					data.Add ("avgDecodeTime", (tmpRtpVideo.framesDecoded <= 0 ? 0 : (long)(tmpRtpVideo.totalDecodeTime * 1000) / tmpRtpVideo.framesDecoded).ToString ()); // 毫秒
					if (this.Client.IsSource) {
						// Fills a missing screen size from the screen at the client's ScreenIndex
						// and writes it back into the stats object.
						if (tmpRtpVideo.ScreenWidth == 0 || tmpRtpVideo.ScreenHeight == 0) {
							tmpRectScreen = RTCClient.GetScreenRectByIndex (this.Client.ScreenIndex);
							tmpRtpVideo.ScreenWidth = tmpRectScreen.Width;
							tmpRtpVideo.ScreenHeight = tmpRectScreen.Height;
						}
						data.Add ("encoder_outputsize", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
						data.Add ("encoder_inputsize", string.Format ("{0}x{1}", tmpRtpVideo.ScreenWidth, tmpRtpVideo.ScreenHeight));
						// Divided by 1000 with integer truncation, so 2,500,000 is sent as 2500.
						data.Add ("encoder_target_bitrate", (tmpRtpVideo.targetBitrate / 1000).ToString ());
						data.Add ("encoder_qpsum", tmpRtpVideo.qpSum.ToString ());
						data.Add ("encoder_framesEncoded", tmpRtpVideo.framesEncoded.ToString ());
						data.Add ("encoder_totalencodetime", tmpRtpVideo.totalEncodeTime.ToString ());
					} else {
						// Decoder input and output sizes both come from the frame width and
						// height.
						data.Add ("decoder_input_size", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
						data.Add ("decoder_output_size", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
					}
					// The first-minute snapshots fall back to the current stats, so without them
					// the frontMinutes fields repeat the overall values. Ticks are measured from
					// the same first RTP time.
					tmpTransport = this.Client.FirstMinuteTransport ?? this.Client.Transport;
					tmpRtpVideo = this.Client.FirstMinuteRtpVideo ?? this.Client.RtpVideo;
					tmpRtpVideoStreamTicks = (tmpRtpVideo.timestamp - this.Client.FirstRtpVideoTime) / 1000000;
					data.Add ("frontMinutes_video_bitrate", (tmpRtpVideoStreamTicks <= 0 ? 0 : ((this.Client.IsSource ? tmpTransport.bytesSent : tmpTransport.bytesReceived) * 8 / tmpRtpVideoStreamTicks)).ToString ());
					data.Add ("frontMinutes_avgDecodeTime", (tmpRtpVideo.framesDecoded <= 0 ? 0 : (long)(tmpRtpVideo.totalDecodeTime * 1000) / tmpRtpVideo.framesDecoded).ToString ()); // 毫秒
					if (this.Client.IsSource) {
						if (tmpRtpVideo.ScreenWidth == 0 || tmpRtpVideo.ScreenHeight == 0) {
							tmpRectScreen = RTCClient.GetScreenRectByIndex (this.Client.ScreenIndex);
							tmpRtpVideo.ScreenWidth = tmpRectScreen.Width;
							tmpRtpVideo.ScreenHeight = tmpRectScreen.Height;
						}
						data.Add ("frontMinutes_encoder_outputsize", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
						data.Add ("frontMinutes_encoder_inputsize", string.Format ("{0}x{1}", tmpRtpVideo.ScreenWidth, tmpRtpVideo.ScreenHeight));
						data.Add ("frontMinutes_encoder_qpsum", tmpRtpVideo.qpSum.ToString ());
						data.Add ("frontMinutes_encoder_framesEncoded", tmpRtpVideo.framesEncoded.ToString ());
						data.Add ("frontMinutes_encoder_totalencodetime", tmpRtpVideo.totalEncodeTime.ToString ());
					} else {
						data.Add ("frontMinutes_decoder_input_size", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
						data.Add ("frontMinutes_decoder_output_size", string.Format ("{0}x{1}", tmpRtpVideo.frameWidth, tmpRtpVideo.frameHeight));
					}
				}
				RTCCandidatePair tmpRtpCandidatePair;
				if (this.Client.CandidatePair != null) {
					tmpRtpCandidatePair = this.Client.CandidatePair;
					// Round-trip time times 1000, truncated; 0.0456 gives 45.
					data.Add ("candidatePair_currentRoundTripTime", ((long)(tmpRtpCandidatePair.currentRoundTripTime * 1000)).ToString ());
					tmpRtpCandidatePair = this.Client.FirstMinuteCandidatePair ?? this.Client.CandidatePair;
					data.Add ("candidatePair_currentRoundTripTime_frontMinutes", ((long)(tmpRtpCandidatePair.currentRoundTripTime * 1000)).ToString ());
					if (this.Client.IsSource) {
						// Read from the first-minute pair, or the current one when missing. A
						// positive value here also switches the reported source URL.
						data.Add ("candidatePair_availableOutgoingBitrate", (tmpRtpCandidatePair.availableOutgoingBitrate / 1000).ToString ());
						if (tmpRtpCandidatePair.availableOutgoingBitrate > 0) {
							url = AirSetting.UrlWebRtcUploadStream;
						}
					}
				}
				if (this.Client.IsSource) {
					data.Add ("webrtc_source_url", url);
				} else {
					data.Add ("webrtc_consumer_url", url);
				}
				data.Add ("codec", this.Client.CodecVideo); // 视频的解码器名称或编码格式
				data.Add ("signal_type", this.Client.SignalType.ToString ());
				// The fps buckets and percentiles are sent only in final reports, and only after
				// ICE has connected. The keys run fps_0, fps_1 … fps_56, fps_61+.
				if (error.Status != RTCStatus.FirstConnected && this.Client.HasICEConnected) {
					foreach (var item in fpsDictionary) {
						var key = string.Format ("fps_{0}", item.Key);
						if (item.Key > 60) {
							key += "+";
						}
						data.Add (key, item.Value.ToString ());
					}
					if (this.Client.IsSource) {
						// Sorted in place because the percentile helper expects ascending data.
						qpList.Sort ();
						encodeTimeList.Sort ();
						data.Add ("avg_qp", CalculatePercentileFromSortedData (qpList, 0.5).ToString ());
						data.Add ("avg_qp90", CalculatePercentileFromSortedData (qpList, 0.9).ToString ());
						data.Add ("avg_qp99", CalculatePercentileFromSortedData (qpList, 0.99).ToString ());
						data.Add ("avg_encodetime", FormatPercentileFromSortedData (encodeTimeList, 0.5));
						data.Add ("avg_encodetime90", FormatPercentileFromSortedData (encodeTimeList, 0.9));
						data.Add ("avg_encodetime99", FormatPercentileFromSortedData (encodeTimeList, 0.99));
					}
				}
				MyLog.Log (Timestamps.ToString ());
				ServerTool.GetDataFromServer<string> (UrlWebRtcUploadData, data, 15, PKey, DesVersion.v3);
			} catch (Exception ex) {
				Common.LogException (ex.ToString (), "FpsCollectionThread");
			}
		}

		/// <summary>
		/// Nearest-rank percentile, index = ceil(n × p) − 1. For n = 10: 0.5 gives index 4, 0.9
		/// gives 8, 0.99 gives 9. n = 1 always gives index 0, and an empty list gives 0.
		/// </summary>
		double CalculatePercentileFromSortedData (List<double> data, double percentile)
		{
			if (data == null || data.Count == 0) return 0;
			int index = (int)Math.Ceiling (data.Count * percentile) - 1;
			if (index < 0) index = 0;
			return data [index];
		}

		string FormatPercentileFromSortedData (List<double> data, double percentile)
		{
			double result = CalculatePercentileFromSortedData (data, percentile);
			// Four decimals, so 12.3 becomes "12.3000"; the current culture decides the decimal
			// separator.
			return result.ToString ("F4");
		}

		static byte [] PKey {
			get { return AirSocket.PKey; }
		}

		static string UrlConfigGetBatch { get { return AirSetting.UrlConfigGetBatch; } }

		/// <summary>
		/// For source clients, "devInfo2StrmInfo" in the configured URL becomes "strmInfo2DevInfo";
		/// a URL without that text is returned unchanged.
		/// </summary>
		string UrlWebRtcUploadData {
			get {
				string url = string.Empty;
				url = AirSetting.UrlWebRtcUploadData;
				if (this.Client != null && this.Client.IsSource) {
					url = url.Replace ("devInfo2StrmInfo", "strmInfo2DevInfo");
				}
				return url;
			}
		}

		/// <summary>
		/// DateTime.MinValue gives "". Otherwise it is the milliseconds since 1970-01-01, which
		/// Convert.ToInt64 rounds; 1970-01-01 00:00:01 gives "1000". Subtract ignores DateTimeKind,
		/// so callers pass UTC times.
		/// </summary>
		string ToUnixMilliseconds (DateTime time)
		{
			string ret = "";
			if (time != DateTime.MinValue) {
				DateTime dt2 = DateTime.Parse ("1970-01-01");
				TimeSpan ts = time.Subtract (dt2);
				Int64 js = Convert.ToInt64 (ts.TotalMilliseconds);
				ret = js.ToString ();
			}
			return ret;
		}

		/// <summary>
		/// Matches substrings of the lower-case enum name in a fixed order, and the first match
		/// wins. "rootfs" maps to "harmonyOS", and a name with no match gives "".
		/// </summary>
		string GetOsTypeName (MqttDeviceType deviceType)
		{
			string ret = string.Empty;
			string ty = deviceType.ToString ().ToLower ();
			if (ty.Contains ("android")) {
				ret = "android";
			} else if (ty.Contains ("ios")) {
				ret = "ios";
			} else if (ty.Contains ("rootfs")) {
				ret = "harmonyOS";
			} else if (ty.Contains ("windows")) {
				ret = "windows";
			} else if (ty.Contains ("mac")) {
				ret = "mac";
			}
			return ret;
		}
	}

}
