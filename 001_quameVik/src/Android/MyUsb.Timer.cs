using System.Timers;

namespace quameVik.Android
{
    public partial class MyUsb
    {
        /// <summary>Every 3 seconds, hands the queued link messages to the Callback listeners.</summary>
        private static void OnTimerElapsed(object sender, ElapsedEventArgs e)
        {
            while (true)
            {
                object item;
                lock (_lockObj)
                {
                    if (_queue.Count == 0)
                        return;
                    item = _queue.Dequeue();
                }
                SocketCallback message = item as SocketCallback;
                if (message != null && _callback != null)
                    _callback(null, message);
            }
        }
    }
}
