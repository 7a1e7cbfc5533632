/*
 * Event data that carries a live-stream ID, which stays empty until the sender assigns one.
 */
using System;

namespace quameVik.Android
{
	public class LivingArgs : EventArgs
	{
		public string LivingID;
		public LivingArgs()
		{
			this.LivingID = string.Empty;
		}
	}
}
