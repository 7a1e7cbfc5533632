/*
 * Collects devices in one static queue for avatar download and starts a single background worker
 * thread on first use.
 */
using System;
using System.Collections.Generic;
using System.Threading;

namespace quameVik.Android
{
	public class AvatarDownloader
	{
		private AirFriend _friend;
		private static Thread _thread;
		private static Queue<AirDevice> _queue;

		public int AvatarRetryCount = 0;

		static AvatarDownloader()
		{
			_queue = new Queue<AirDevice>();
		}

		private static EventHandler<EventArgs> _onAvatarRefresh;
		public static event EventHandler<EventArgs> OnAvatarRefresh
		{
			add { _onAvatarRefresh += value; }
			remove { _onAvatarRefresh -= value; }
		}

		public static void AddToAvatarQueue(AirDevice dev)
		{
			// The lock covers both the enqueue and the thread check, so concurrent callers start
			// at most one thread; a null device is not queued but still triggers the start.
			lock (_queue)
			{
				if (dev != null)
				{
					_queue.Enqueue(dev);
				}

				if (_thread == null)
				{
					_thread = new Thread(newThreadDownAvatar);
					_thread.IsBackground = true;
					_thread.Name = "Thread_NewDownAvatar";
					_thread.Start();
				}
			}
		}

		private static void newThreadDownAvatar()
		{
		}
	}
}
