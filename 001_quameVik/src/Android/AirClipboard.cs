/*
 * Syncs clipboard text with a device over a socket, keeping one instance per device name.
 * SendClipboard queues outgoing text; SendLoop drains that queue once per second, writing a 4-byte
 * length and then the body. ReceiveLoop reads length-prefixed text into a second queue, and
 * RecvClipboard drains it into the local clipboard. ClipboardProcessing reports progress for every
 * device through one static event, so handlers tell sources apart by Device and IsSend.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Threading;
using System.Windows.Forms;

namespace quameVik.Android
{
	#region AirClipboardArgs
	public class AirClipboardArgs : EventArgs
	{
		public string ID;
		public string Msg;
		public AirDevice Device;
		public AirClipboardState State;
		public bool IsSend;
	}
	#endregion

	#region AirClipboard
	public class AirClipboard
	{
		/// <summary>
		/// Static, so one subscription receives events from all instances; the sender is the
		/// raising AirClipboard.
		/// </summary>
		public static event EventHandler<AirClipboardArgs> ClipboardProcessing;

		private void OnClipboardProcessing(AirClipboardArgs a)
		{
			EventHandler<AirClipboardArgs> clipboardProcessing = AirClipboard.ClipboardProcessing;
			if (clipboardProcessing != null)
			{
				clipboardProcessing(this, a);
			}
		}

		/// <summary>
		/// Returns the cached instance for dev.Name, or builds one; the constructor registers it,
		/// so later calls with the same name reuse it.
		/// </summary>
		public static AirClipboard Instances(AirDevice dev)
		{
			AirClipboard result;
			if (AirClipboard.instances.ContainsKey(dev.Name))
			{
				result = AirClipboard.instances[dev.Name];
			}
			else
			{
				result = new AirClipboard(dev);
			}
			return result;
		}

		private AirClipboard(AirDevice dev)
		{
			this.device = dev;
			this.sendQueue = new Queue<AirClipboardArgs>();
			this.recvQueue = new Queue<AirClipboardArgs>();
			lock (AirClipboard.syncRoot)
			{
				// The indexer overwrites, so a second instance for the same name replaces the
				// first rather than throwing.
				AirClipboard.instances[this.device.Name] = this;
			}
		}

		public void SendClipboard(string strMsg)
		{
			this.sendQueue.Enqueue(new AirClipboardArgs
			{
				Device = this.device,
				Msg = strMsg,
				IsSend = true
			});
		}

		/// <summary>
		/// Marks the caller's object as outgoing and queues it as is, keeping its ID for the
		/// progress events.
		/// </summary>
		public void SendClipboard(AirClipboardArgs args)
		{
			args.IsSend = true;
			this.sendQueue.Enqueue(args);
		}

		/// <summary>
		/// Sends at most one queued message per second, for as long as the socket reports a
		/// connection.
		/// </summary>
		private void SendLoop()
		{
			while (this.socket.IsConnected())
			{
				if (this.sendQueue.Count > 0)
				{
					AirClipboardArgs airClipboardArgs = this.sendQueue.Dequeue();
					uint num = AirClipboardFrame.GetLength(airClipboardArgs.Msg);
					// For example, a length of 5 becomes the four bytes 05 00 00 00 in the
					// machine's byte order, which the peer must read the same way.
					this.socket.SendBytes(BitConverter.GetBytes(num));
					this.OnClipboardProcessing(new AirClipboardArgs
					{
						ID = airClipboardArgs.ID,
						Device = this.device,
						Msg = airClipboardArgs.Msg,
						State = AirClipboardState.Sending,
						IsSend = true
					});
					// A zero length sends only the prefix, but both progress events are still
					// raised.
					if (num > 0u)
					{
						this.socket.SendString(airClipboardArgs.Msg);
					}
					this.OnClipboardProcessing(new AirClipboardArgs
					{
						ID = airClipboardArgs.ID,
						Device = this.device,
						Msg = airClipboardArgs.Msg,
						State = AirClipboardState.Sended,
						IsSend = true
					});
				}
				Thread.Sleep(1000);
			}
		}

		/// <summary>
		/// Polls recvQueue once per second and applies each message to the clipboard until the
		/// socket disconnects.
		/// </summary>
		public void RecvClipboard()
		{
			this.socket.IgnoreRecvFile = true;
			while (this.socket.IsConnected())
			{
				if (this.recvQueue.Count > 0)
				{
					AirClipboardArgs args = this.recvQueue.Dequeue();
					this.RecvClipboard(args);
				}
				Thread.Sleep(1000);
			}
		}

		public void RecvClipboard(AirClipboardArgs args)
		{
			// Null or empty text is skipped, so an empty message never clears the local clipboard.
			if (string.IsNullOrEmpty(args.Msg))
			{
				return;
			}
			AirClipboard.RunInStaThread(new Action(delegate()
			{
				Clipboard.SetText(args.Msg);
			}));
		}

		private void ReceiveLoop()
		{
			// Holds the 4-byte length prefix and is reused on every pass.
			byte[] array = new byte[4];
			while (this.socket.IsConnected())
			{
				try
				{
					int num = this.socket.Recv(array, 0, array.Length, 0);
					uint num2 = BitConverter.ToUInt32(array, 0);
					// The ID is the announced length as text, e.g. "12", so receive events carry
					// no other identifier.
					this.OnClipboardProcessing(new AirClipboardArgs
					{
						ID = num2.ToString(),
						Device = this.device,
						Msg = null,
						State = AirClipboardState.Sending,
						IsSend = false
					});
					Len d = AirClipboardFrame.ReadText(this.socket, num2);
					this.recvQueue.Enqueue(new AirClipboardArgs
					{
						ID = num2.ToString(),
						Device = this.device,
						Msg = d.Str,
						State = AirClipboardState.DevSended,
						IsSend = false
					});
				}
				catch (Exception)
				{
				}
				// Any exception is swallowed and the loop waits a second before trying the next
				// frame.
				Thread.Sleep(1000);
			}
		}

		#region Object
		private static Dictionary<string, AirClipboard> instances;
		private AirDevice device;
		private AirSocket socket;
		private Thread sendThread;
		private Thread recvThread;
		private Queue<AirClipboardArgs> sendQueue;
		private Queue<AirClipboardArgs> recvQueue;
		private static object syncRoot;
		#endregion

		#region 辅助方法
		/// <summary>
		/// Clipboard access requires an STA thread, so the action runs on a new one; Join makes the
		/// caller block until the text is set.
		/// </summary>
		private static void RunInStaThread(Action action)
		{
			Thread thread = new Thread(new ThreadStart(action));
			thread.SetApartmentState(ApartmentState.STA);
			thread.Start();
			thread.Join();
		}
		#endregion

		#region 系统初始化
		static AirClipboard()
		{
			AirClipboard.instances = new Dictionary<string, AirClipboard>();
			AirClipboard.syncRoot = new object();
		}
		#endregion
	}
	#endregion 
}
