using System.Drawing;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Small extension methods the sk controls use on framework types.
	/// </summary>
	public static class skExtensions
	{
		/// <summary>
		/// True for null and for the empty string.
		/// </summary>
		public static bool IsEmpty(this string text)
		{
			return string.IsNullOrEmpty(text);
		}

		/// <summary>
		/// The room one character of the font takes: its line height, in pixels.
		/// </summary>
		public static int HeightPadding(this Font font)
		{
			return font == null ? 0 : font.Height;
		}
	}
}
