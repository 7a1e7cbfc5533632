/*
 * Picks a protocol processor by WebSocket version. Processors are kept sorted from highest version
 * to lowest, which lets both lookups stop early.
 */
using WebSocket4Net;
using WebSocket4Net.Protocol;
using System.Linq;

namespace WebSocket4Net.Protocol
{
	internal class ProtocolProcessorFactory
	{
		private IProtocolProcessor[] m_OrderedProcessors;

		public ProtocolProcessorFactory(params IProtocolProcessor[] processors)
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
			m_OrderedProcessors = processors.OrderByDescending((IProtocolProcessor p) => (int)p.Version).ToArray();
		}

		public IProtocolProcessor GetProcessorByVersion(WebSocketVersion version)
		{
			return m_OrderedProcessors.FirstOrDefault((IProtocolProcessor p) => p.Version == version);
		}

		public IProtocolProcessor GetPreferredProcessorFromAvailable(int[] versions)
		{
			foreach (int version in versions.OrderByDescending((int i) => i))
			{
				foreach (IProtocolProcessor processor in m_OrderedProcessors)
				{
					int processorVersion = (int)processor.Version;

					// Later processors have lower versions, so none can match. For example, with
					// processors 13 and 8 and offered [10], 13 is passed over and 8 ends the scan,
					// giving null.
					if (processorVersion < version)
					{
						break;
					}

					if (processorVersion == version)
					{
						return processor;
					}
				}
			}

			return null;
		}
	}
}
