/*
 * Event data for HTTP uploads. One class reports progress as an amount sent against a total, and
 * the other reports the end of an upload with an optional message and exception. Both derive from
 * CancelEventArgs, so each carries a Cancel flag that starts false and that a handler can set.
 * Each also carries the local path, a phone-side path and a caller tag, so a handler can tell
 * which transfer raised the event.
 */
using System;
using System.ComponentModel;

namespace quameVik.CoreFoundation
{
	public class HttpUploadProgressEventArgs : CancelEventArgs
	{
		/// <summary>
		/// Send and Total are long, so values beyond int range fit.
		/// </summary>
		private long send;

		private long total;

		private string info;

		private string pcPath;

		private string phonePath;

		private object tag;

		public long Send
		{
			get { return this.send; }
			set { this.send = value; }
		}

		public long Total
		{
			get { return this.total; }
			set { this.total = value; }
		}

		public string Info
		{
			get { return this.info; }
			set { this.info = value; }
		}

		public string PcPath
		{
			get { return this.pcPath; }
			set { this.pcPath = value; }
		}

		public string PhonePath
		{
			get { return this.phonePath; }
			set { this.phonePath = value; }
		}

		public object Tag
		{
			get { return this.tag; }
			set { this.tag = value; }
		}

		public HttpUploadProgressEventArgs()
		{
		}

		/// <summary>
		/// The int parameters widen to long, so this overload cannot express values above
		/// 2,147,483,647. For larger ones, use the parameterless constructor and set Send and Total
		/// directly.
		/// </summary>
		public HttpUploadProgressEventArgs(int send, int total, string info)
		{
			this.Send = (long)send;
			this.Total = (long)total;
			this.Info = info;
		}
	}
	public class HttpUploadCompletedEventArgs : CancelEventArgs
	{
		private string info;

		private Exception error;

		private string pcPath;

		private string phonePath;

		private object tag;

		public string Info
		{
			get { return this.info; }
			set { this.info = value; }
		}

		public Exception Error
		{
			get { return this.error; }
			set { this.error = value; }
		}

		public string PcPath
		{
			get { return this.pcPath; }
			set { this.pcPath = value; }
		}

		public string PhonePath
		{
			get { return this.phonePath; }
			set { this.phonePath = value; }
		}

		public object Tag
		{
			get { return this.tag; }
			set { this.tag = value; }
		}

		public HttpUploadCompletedEventArgs()
		{
		}

		public HttpUploadCompletedEventArgs(string text)
		{
			this.Info = text;
		}

		/// <summary>
		/// Sets only Cancel; Info and Error stay null.
		/// </summary>
		public HttpUploadCompletedEventArgs(bool cancel)
		{
			this.Cancel = cancel;
		}

		public HttpUploadCompletedEventArgs(string text, bool cancel)
		{
			this.Info = text;
			this.Cancel = cancel;
		}

		/// <summary>
		/// Writes the backing fields instead of the properties. The effect is the same, because the
		/// setters only store the value.
		/// </summary>
		public HttpUploadCompletedEventArgs(string info, bool cancel, Exception ex)
		{
			this.info = info;
			this.Cancel = cancel;
			this.error = ex;
		}
	}
}
