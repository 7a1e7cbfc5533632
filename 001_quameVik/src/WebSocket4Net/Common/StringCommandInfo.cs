/*
 * Command info carrying a string payload plus split parameters. GetFirstParam returns an empty
 * string when there are no parameters. A null array throws there, and the indexer throws for
 * out-of-range indexes.
 */
using WebSocket4Net.Common;

namespace WebSocket4Net.Common
{
	public class StringCommandInfo : CommandInfo<string>
	{
		private string[] m_Parameters;

		public string[] Parameters
		{
			get
			{
				return m_Parameters;
			}
			private set
			{
				m_Parameters = value;
			}
		}

		public StringCommandInfo(string key, string data, string[] parameters) : base(key, data)
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
			Parameters = parameters;
		}

		public string GetFirstParam()
		{
			if (Parameters.Length != 0)
			{
				return Parameters[0];
			}
			return string.Empty;
		}

		public string this[int index]
		{
			get
			{
				return Parameters[index];
			}
		}
	}
}
