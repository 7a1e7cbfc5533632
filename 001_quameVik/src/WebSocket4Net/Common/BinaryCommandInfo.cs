/*
 * Command info whose payload is a raw byte array, stored with its key by the base class.
 */
using WebSocket4Net.Common;

namespace WebSocket4Net.Common
{
	public class BinaryCommandInfo : CommandInfo<byte[]>
	{
		public BinaryCommandInfo(string key, byte[] data) : base(key, data)
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}
	}
}
