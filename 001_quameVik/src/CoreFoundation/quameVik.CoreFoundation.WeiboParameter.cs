/*
 * Holds a name and value pair for a request, though no constructor assigns Name, Value or the
 * private flag.
 */
namespace quameVik.CoreFoundation
{
	public class WeiboParameter
	{
		private bool isHeader;

		public string Name;

		public object Value;

		/// <summary>
		/// Reports true for every instance, whatever Value holds, including null.
		/// </summary>
		public bool IsBinaryData => true;

		/// <summary>
		/// Also always true; it does not read the isHeader field.
		/// </summary>
		public bool IsHeader => true;

		public WeiboParameter()
		{
		}

		public WeiboParameter(string name, string value)
		{
		}

		public WeiboParameter(string name, string value, bool isHeader)
		{
		}

		public WeiboParameter(string name, bool value)
		{
		}

		public WeiboParameter(string name, int value)
		{
		}

		public WeiboParameter(string name, long value)
		{
		}

		public WeiboParameter(string name, float value)
		{
		}

		public WeiboParameter(string name, byte[] value)
		{
		}

		public WeiboParameter(string name, object value)
		{
		}
	}
}
