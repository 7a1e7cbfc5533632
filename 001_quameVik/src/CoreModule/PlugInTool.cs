namespace quameVik.CoreModule
{
	/// <summary>
	/// Services the windows share.
	/// </summary>
	public static class PlugInTool
	{
		/// <summary>
		/// The look settings of the windows, kept in the settings file.
		/// </summary>
		public static class SkinService
		{
			/// <summary>
			/// The value under the section and key; empty when none is set.
			/// </summary>
			public static string GetValue(string section, string key)
			{
				return SettingMgr.GetValue<string>(section, key, string.Empty);
			}
		}
	}
}
