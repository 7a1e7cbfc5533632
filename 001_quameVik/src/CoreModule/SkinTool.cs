namespace quameVik.CoreModule
{
	/// <summary>
	/// Which screen each window is shown on. A window belongs to the module of its type name; the
	/// screen index of a module comes from the settings file (section Screen, key = module).
	/// </summary>
	public static class SkinTool
	{
		/// <summary>
		/// The module a window belongs to: its type name.
		/// </summary>
		public static string GetModuleByForm(string formTypeName)
		{
			return formTypeName ?? string.Empty;
		}

		/// <summary>
		/// The screen index set for the module; 0 (the first screen) when none is set.
		/// </summary>
		public static int GetModuleScreenIndex(string module)
		{
			if (string.IsNullOrEmpty(module))
				return 0;
			return SettingMgr.GetValue<int>("Screen", module, 0);
		}
	}
}
