namespace quameVik.CoreFoundation
{
	/// <summary>
	/// Language codes the program knows by name.
	/// </summary>
	public static class CommonLanguage
	{
		/// <summary>English, the language used when none is chosen.</summary>
		public const string ENG = "en";
	}
}
