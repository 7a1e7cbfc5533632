/*
 * Reads an HTTP-style handshake response from a stream of chunks, buffering them until the header
 * terminator appears. It then returns the header text as a command whose key is "-1" or "400",
 * depending on its prefix. Partial terminator matches carry across calls in m_HeadSearchState, so
 * each reader serves one connection.
 */
using System;
using WebSocket4Net;
using System.Text;
using SuperSocket.ClientEngine;
using WebSocket4Net.Protocol;
using WebSocket4Net.Common;

namespace WebSocket4Net.Protocol
{
	internal class HandshakeReader : ReaderBase
	{
		protected static readonly string BadRequestCode;

		protected static readonly byte[] HeaderTerminator;

		private SearchMarkState<byte> m_HeadSearchState;

		private static WebSocketCommandInfo m_DefaultHandshakeCommandInfo;

		protected static WebSocketCommandInfo DefaultHandshakeCommandInfo
		{
			get
			{
				return m_DefaultHandshakeCommandInfo;
			}
			private set
			{
				m_DefaultHandshakeCommandInfo = value;
			}
		}

		static HandshakeReader()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
			int code = 400;
			BadRequestCode = code.ToString();
			HeaderTerminator = Encoding.UTF8.GetBytes(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(45762));
		}

		public HandshakeReader(WebSocket websocket) : base(websocket)
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
			m_HeadSearchState = new SuperSocket.ClientEngine.SearchMarkState<byte>(HeaderTerminator);
		}

		public override WebSocketCommandInfo GetCommandInfo(byte[] readBuffer, int offset, int length, out int left)
		{
			left = 0;
			int matched;
			matched = m_HeadSearchState.Matched;
			int markIndex;
			string text;
			string text2;
			int code;
			WebSocketCommandInfo result;
			markIndex = readBuffer.SearchMark(offset, length, m_HeadSearchState);

			if (markIndex < 0)
			{
				// No terminator yet, so the whole chunk is kept and null signals that more data is
				// needed.
				AddArraySegment(readBuffer, offset, length);
				result = null;
			}
			else
			{
				if (BufferSegments.Count > 0)
				{
					if (markIndex > offset)
					{
						AddArraySegment(readBuffer, offset, markIndex - offset);
						text = BufferSegments.Decode(Encoding.UTF8);
						matched = 0;
					}
					else
					{
						// The terminator began in earlier buffered bytes, so the last matched
						// buffered bytes belong to it and are left out of the text.
						text = BufferSegments.Decode(Encoding.UTF8, 0, BufferSegments.Count - matched);
					}
				}
				else
				{
					text = Encoding.UTF8.GetString(readBuffer, offset, markIndex - offset);
					matched = 0;
				}

				// left counts the bytes after the terminator in this chunk. For example, offset 0,
				// length 100, mark at 90 and a 4-byte terminator leave 6.
				left = length - (markIndex - offset + (HeaderTerminator.Length - matched));
				BufferSegments.ClearSegements();
				// Clearing the segments and match state lets the next call start a fresh search.
				m_HeadSearchState.Matched = 0;

				if (!text.StartsWith(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(278582), StringComparison.OrdinalIgnoreCase))
				{
					text2 = text;
					code = -1;
					result = new WebSocketCommandInfo
					{
						Key = code.ToString(),
						Text = text2
					};
				}
				else
				{
					text2 = text;
					code = 400;
					result = new WebSocketCommandInfo
					{
						Key = code.ToString(),
						Text = text2
					};
				}
			}

			return result;
		}
	}
}
