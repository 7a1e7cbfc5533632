using quameVik.Android;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Web addresses the windows open or call, read from the server settings file (keys
	/// url_need_help and url_generate_code), so they point wherever that file says.
	/// </summary>
	public static class NetAddressItem
	{
		/// <summary>
		/// The help page; null when the settings name none.
		/// </summary>
		public static string SoldeLiaNeedHelp
		{
			get
			{
				string url = AirSetting.GetServerSetting(string.Empty, "url_need_help");
				return string.IsNullOrEmpty(url) ? null : url;
			}
		}

		/// <summary>
		/// The address that makes a connection code; the device type is appended to it.
		/// </summary>
		public static string WebApiGenerateCode
		{
			get
			{
				return AirSetting.GetServerSetting(string.Empty, "url_generate_code");
			}
		}
	}
}
