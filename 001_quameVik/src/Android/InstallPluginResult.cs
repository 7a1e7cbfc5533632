namespace quameVik.Android
{
	/// <summary>
	/// Per-device plugin install outcome, with separate upgrade flags for phone, PC and Mac.
	/// </summary>
	public class InstallPluginResult
	{
		public AirDevice Device;

		public InstallPluginType PluginVncResult;

		public bool PhoneUpgrade;

		public bool PCUpgrade;

		public bool MACUpgrade;

		public bool Upgrade => true;

		public static InstallPluginResult Convert(AirDevice dev, string strJson)
		{
			return null;
		}

		public override string ToString()
		{
			return null;
		}
	}
}
