/*
 * Groups download sub-thread info records under an integer Id. The constructor creates the list so
 * callers can add entries at once.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.DataBase
{
	internal class DownloadSubThreadGroup
	{
		public int Id;

		public List<MultiThreadDownloadSubThreadInfo> SubThreads;

		public DownloadSubThreadGroup()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
			SubThreads = new List<MultiThreadDownloadSubThreadInfo>();
		}
	}
}
