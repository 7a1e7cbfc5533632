using System.Collections.Generic;
using System.Threading;

namespace quameVik.Android
{
    /// <summary>Runs keyed background jobs; a key that is still running is not started twice.</summary>
    public static class AirThreadManage
    {
        private static readonly Dictionary<string, Thread> s_Threads = new Dictionary<string, Thread>();

        public static void ThreadRun<T>(string key, AirActionDelegate<T> action, T state)
        {
            lock (s_Threads)
            {
                Thread running;
                if (s_Threads.TryGetValue(key, out running) && running.IsAlive)
                    return;
                Thread thread = new Thread(() =>
                {
                    try { action(state); }
                    finally { lock (s_Threads) s_Threads.Remove(key); }
                });
                thread.IsBackground = true;
                s_Threads[key] = thread;
                thread.Start();
            }
        }
    }
}
