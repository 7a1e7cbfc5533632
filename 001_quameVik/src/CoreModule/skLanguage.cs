using System.Globalization;

namespace quameVik.CoreModule
{
	/// <summary>
	/// The language the sk windows show: the culture they load their texts for, its name, and the
	/// title a window shows before it sets its own.
	/// </summary>
	public static class skLanguage
	{
		private static CultureInfo mLCID = CultureInfo.CurrentUICulture;

		private static string mCurrentLanguage = CultureInfo.CurrentUICulture.Name;

		private static string mSuggestTip = string.Empty;

		public static CultureInfo LCID
		{
			get { return mLCID; }
			set { mLCID = value ?? CultureInfo.CurrentUICulture; }
		}

		public static string CurrentLanguage
		{
			get { return mCurrentLanguage; }
			set { mCurrentLanguage = value ?? string.Empty; }
		}

		/// <summary>
		/// Default window title; empty until the program sets it.
		/// </summary>
		public static string skSuggestTip
		{
			get { return mSuggestTip; }
			set { mSuggestTip = value ?? string.Empty; }
		}
	}
}
