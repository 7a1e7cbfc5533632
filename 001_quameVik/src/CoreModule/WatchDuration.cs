/*
 * Both methods return the current local time as a TimeSpan of ticks, so subtracting StartWatch's
 * result from StopWatch's result gives the elapsed time.
 */
using System;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public static class WatchDuration
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static TimeSpan StartWatch()
		{
			DateTime now = DateTime.Now;
			return new TimeSpan(now.Ticks);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static TimeSpan StopWatch()
		{
			DateTime now = DateTime.Now;
			return new TimeSpan(now.Ticks);
		}
	}
}
