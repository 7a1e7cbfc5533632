/*
 * Sets up static state shared by all parts of this partial class: string-keyed maps of ports,
 * sockets, worker threads and heartbeat threads, a lock object, a queue, and a timer wired to
 * OnTimerElapsed but not started here. Two static events carry either command and message text, or
 * an integer code with a message and a string map, to subscribers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using NLog;
using System.Windows.Forms;


namespace quameVik.Android
{
	public partial class MyUsb
	{
        public class SocketCallback : EventArgs
        {
            public string Cmd;
            public string Msg;
            public SocketCallback() { }
            public SocketCallback(string cmd, string msg)
            {
                Cmd = cmd;
                Msg = msg;
            }
        }

        private static EventHandler<SocketCallback> _callback;
        public static event EventHandler<SocketCallback> Callback
        {
            add
            {
                // Contains compares entries by target and method, so subscribing the same handler
                // twice still leaves one entry and the event fires once for it.
                if (_callback == null || !_callback.GetInvocationList().Contains(value))
                {
                    _callback += value;
                }
            }
            remove
            {
                // Removing a handler that is not subscribed changes nothing; removing the last one
                // sets _callback back to null.
                _callback -= value;
            }
        }

        private static int _localPort;
        private static int _remotePort;
        private static Dictionary<string, int> _dictPort;
        private static Dictionary<string, Socket> _dictSocket;
        private static Dictionary<string, Thread> _dictThread;
        private static Dictionary<string, Thread> _dictThreadHeartBeat;
        private static Thread _thread;
        private static object _lockObj;
        private static System.Timers.Timer _timer;
        private static Queue<object> _queue;

        static MyUsb()
        {
            _localPort = 49191;
            _remotePort = 29191;
            _dictPort = new Dictionary<string, int>();
            _dictSocket = new Dictionary<string, Socket>();
            _dictThread = new Dictionary<string, Thread>();
            _dictThreadHeartBeat = new Dictionary<string, Thread>();
            _lockObj = new object();
            _queue = new Queue<object>();
            _timer = new System.Timers.Timer();
            // The interval is in milliseconds, so Elapsed fires every 3 seconds once the timer is
            // started; System.Timers.Timer raises it on a thread-pool thread, not the UI thread.
            _timer.Interval = 3000d;
            _timer.Elapsed += new System.Timers.ElapsedEventHandler(OnTimerElapsed);
        }

        public MyUsb()
        {
        }


		private static EventHandler<DeviceOwnerCallback> _DOCallback;
		public static event EventHandler<DeviceOwnerCallback> DOCallback
		{
			add 
			{
				if(_DOCallback==null||!_DOCallback.GetInvocationList().Contains(value))
				{
					_DOCallback += value;
				}
			}
			remove 
			{
				_DOCallback-=value;
			}
		}
	}

	/// <summary>
	/// Event data for DOCallback; the parameterless constructor leaves code at 0 and Msg and dicApp
	/// null.
	/// </summary>
	public class DeviceOwnerCallback : EventArgs
	{
		public int code;
		public string Msg;
		public Dictionary<string, string> dicApp;
		public DeviceOwnerCallback(){}
		public DeviceOwnerCallback(int code, string msg, Dictionary<string, string> dic)
		{
			this.code = code;
			this.Msg = msg;
			this.dicApp = dic;
		}
	}
}
