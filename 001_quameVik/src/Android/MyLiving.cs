/*
 * Keeps one shared LivingClient per live-stream ID in a static dictionary, creating each client on
 * first request with the configured WebSocket URL. A lock around lookup and insertion stops
 * concurrent callers from creating two clients for the same ID.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android
{
	public class MyLiving
	{
		public static event EventHandler<LivingArgs> LivingCallback;
		// The live-broadcast server's addresses come from the settings file (url_living, url_living_host, url_living_origin).
		public static string LivingUrlHost = AirSetting.GetServerSetting("http://127.0.0.1:8888", "url_living_host"),
		LivingUrlWss = AirSetting.UrlLiving,
		LivintUrlOrigin = AirSetting.GetServerSetting("http://127.0.0.1:9090", "url_living_origin");
		private static string _UniqueID = string.Empty;
		/// <summary>
		/// Caches AirSetting.UniqueID after the first read, but an empty value is read again on the
		/// next get.
		/// </summary>
		public static string DefaultLivingID
		{
			get
			{
				if (string.IsNullOrEmpty(_UniqueID))
				{
					_UniqueID = AirSetting.UniqueID;
				}
				return _UniqueID;
			}
		}
		static object sync = new object();
		static Dictionary<string, LivingClient> projectors = new Dictionary<string, LivingClient>();
		/// <summary>
		/// A repeated ID returns the cached client, so WssUrl is set only when the client is
		/// created.
		/// </summary>
		public static LivingClient GetLivingClient(string livingID)
		{
			LivingClient livingClient = null;
			lock (sync)
			{
				if (projectors.ContainsKey(livingID))
				{
					livingClient = projectors[livingID];
				}
				else
				{
					livingClient = new LivingClient(livingID);
					livingClient.WssUrl = LivingUrlWss;
					projectors[livingID] = livingClient;
				}
			}
			return livingClient;
		}

		/// <summary>
		/// Stops each cached client but leaves it in the dictionary.
		/// </summary>
		public static void DisposeAll()
		{
			foreach (var item in projectors.Values)
			{
				item.Stop(true);
			}
		}
	}
}
