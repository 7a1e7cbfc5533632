/*
 * Holds a source string, a content string and an skItemInfo list, all initialised non-null so
 * callers can append without null checks.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public class skContentFormat
	{
		public string Source;

		public string Content;

		public List<skItemInfo> Items;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skContentFormat()
		{
			this.Source = string.Empty;
			this.Content = string.Empty;
			this.Items = new List<skItemInfo>();
		}
	}
}
