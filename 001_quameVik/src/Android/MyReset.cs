using System;
using System.Collections.Generic;
using System.Threading;

namespace quameVik.Android
{
    /// <summary>
    /// Named signals between threads: one thread waits for a key with WaitOne, another releases it
    /// with Set. The last message given to Set is kept for the log.
    /// </summary>
    public static class MyReset
    {
        private static readonly Dictionary<string, ManualResetEvent> s_Events = new Dictionary<string, ManualResetEvent>();
        private static readonly Dictionary<string, string> s_Messages = new Dictionary<string, string>();

        private static ManualResetEvent Get(string key)
        {
            lock (s_Events)
            {
                ManualResetEvent ev;
                if (!s_Events.TryGetValue(key ?? string.Empty, out ev))
                    s_Events[key ?? string.Empty] = ev = new ManualResetEvent(false);
                return ev;
            }
        }

        public static void Set(string key, string msg = "")
        {
            lock (s_Events)
                s_Messages[key ?? string.Empty] = msg;
            Get(key).Set();
        }

        /// <summary>Waits up to intSeconds for key; the key is armed again afterwards.</summary>
        public static bool WaitOne(string key, string msg, int intSeconds)
        {
            ManualResetEvent ev = Get(key);
            bool done = ev.WaitOne(TimeSpan.FromSeconds(intSeconds));
            ev.Reset();
            if (!done)
                MyLog.Log(string.Format("MyReset.WaitOne({0}) timed out {1}", key, msg), "", false);
            return done;
        }
    }
}
