/*
 * Carries the state of a multi-threaded download to event handlers: the item info, sizes, paths,
 * and cancel and delete flags, all held in plain get/set properties with no checks.
 * OnPropertyChanged is the one place that raises PropertyChanged.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace quameVik.CoreFoundation
{
	public class MultiThreadDownloadCompletedEventArgs : EventArgs, INotifyPropertyChanged
	{
		protected List<KeyValuePair<string, string>> requestInfo;

		protected List<KeyValuePair<string, string>> headerInfo;

		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>The task the event is about.</summary>
		public MultiThreadDownloadItemInfo DownloadItemInfo { get; set; }

		/// <summary>
		/// Read-only alias that returns DownloadItemInfo, so both names always give the same
		/// object.
		/// </summary>
		public MultiThreadDownloadItemInfo ItemInfo { get { return DownloadItemInfo; } }

		/// <summary>The size of the file, when the server told it.</summary>
		public long Length { get; set; }

		/// <summary>The bytes of the file written so far.</summary>
		public long ProcessedLength { get; set; }

		protected void OnPropertyChanged(string name)
		{
			// Copying the delegate to a local first stops a handler removed on another thread,
			// between the null check and the call, from causing a NullReferenceException.
			PropertyChangedEventHandler handler = PropertyChanged;
			if (handler != null)
				handler(this, new PropertyChangedEventArgs(name));
		}

		private string filePath;

		private long resourceSize;

		private long receiveSize;

		private bool cancel;

		private bool isDelete;

		private string lastErrorMsg;

		public string FilePath
		{
			get { return filePath; }
			set { filePath = value; }
		}

		public long ResourceSize
		{
			get { return resourceSize; }
			set { resourceSize = value; }
		}

		public long ReceiveSize
		{
			get { return receiveSize; }
			set { receiveSize = value; }
		}

		public bool Cancel
		{
			get { return cancel; }
			set { cancel = value; }
		}

		/// <summary>
		/// TempPath, ConfigPath and Progress have no setters and the constructor assigns none of
		/// them, so they read null, null and 0.
		/// </summary>
		public string TempPath
		{
			get;
		}

		public string ConfigPath
		{
			get;
		}

		public int Progress
		{
			get;
		}

		public string LastErrorMsg
		{
			get { return lastErrorMsg; }
		}

		public bool IsDelete
		{
			get { return isDelete; }
			set { isDelete = value; }
		}

		public MultiThreadDownloadCompletedEventArgs()
		{
		}
	}
}
