namespace quameVik.CoreModule
{
	/// <summary>
	/// Section and key names of the configuration file's basic entries.
	/// </summary>
	public static class BaseInfoKey
	{
		/// <summary>Section of the interface language.</summary>
		public const string Language = "Language";

		/// <summary>Key of the chosen language within that section.</summary>
		public const string Language_Type = "Language_Type";
	}
}
