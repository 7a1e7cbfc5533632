/*
 * Event data for one log message, holding its result, text, display color and file name, plus a
 * flag asking for upload to Jira and a LogState value.
 */
using System;
using System.Drawing;

namespace quameVik.Android
{
	public class LogEventArgs : EventArgs
	{
		private bool _IsUploadJira = false;
		/// <summary>
		/// 是否需要主动上传到jira
		/// </summary>
		public bool IsUploadJira
		{
			get { return _IsUploadJira; }
			set { _IsUploadJira = value; }
		}
		private LogState _ls;
		public LogState LS
		{
			get { return _ls; }
			set { _ls = value; }
		}
		public object Sender;

		public bool Result;
		public string Msg;
		public Color MsgColor;
		public string FileName;
		public LogEventArgs()
		{
			this.Result = true;
			this.Msg = string.Empty;
			MsgColor = Color.Black;
			FileName = string.Empty;
		}
		/// <summary>
		/// Sets the same defaults as the parameterless constructor, then stores both arguments, so
		/// Result still starts true whichever values are passed.
		/// </summary>
		public LogEventArgs(bool b, LogState l)
		{
			this.Result = true;
			this.Msg = string.Empty;
			MsgColor = Color.Black;
			FileName = string.Empty;
			_IsUploadJira = b;
			_ls = l;
		}
	}
}
