/*
 * Snapshot of one download entry's status. It is built either from just an id and a status, or by
 * copying fields from a MultiThreadDownloadItemInfo. The second constructor maps the item's key,
 * start and end time, progress, state, local IP, speed, URL and size onto properties of matching
 * purpose.
 */
using System;

namespace quameVik.CoreFoundation
{
	public class UploadSoftStatusArgs
	{
		private string urlId;

		private UploadSoftStatus downloadStatus;

		private DateTime createTime;

		private DateTime updateTime;

		private int progress;

		private int state;

		private string serverIP;

		private long speed;

		private string url;

		private string size;

		public string UrlId
		{
			get { return this.urlId; }
			set { this.urlId = value; }
		}

		public UploadSoftStatus DownloadStatus
		{
			get { return this.downloadStatus; }
			set { this.downloadStatus = value; }
		}

		public DateTime CreateTime
		{
			get { return this.createTime; }
			set { this.createTime = value; }
		}

		public DateTime UpdateTime
		{
			get { return this.updateTime; }
			set { this.updateTime = value; }
		}

		public int Progress
		{
			get { return this.progress; }
			set { this.progress = value; }
		}

		public int State
		{
			get { return this.state; }
			set { this.state = value; }
		}

		public string ServerIP
		{
			get { return this.serverIP; }
			set { this.serverIP = value; }
		}

		public long Speed
		{
			get { return this.speed; }
			set { this.speed = value; }
		}

		public string Url
		{
			get { return this.url; }
			set { this.url = value; }
		}

		public string Size
		{
			get { return this.size; }
			set { this.size = value; }
		}

		/// <summary>
		/// Leaves every other property at its default: null strings, zero numbers and
		/// DateTime.MinValue for both times.
		/// </summary>
		public UploadSoftStatusArgs(string id, UploadSoftStatus downloadStatus)
		{
			this.UrlId = id;
			this.DownloadStatus = downloadStatus;
		}

		public UploadSoftStatusArgs(MultiThreadDownloadItemInfo info, UploadSoftStatus downloadStatus)
		{
			// info must not be null, or this first member access throws NullReferenceException.
			this.UrlId = info.key;
			this.DownloadStatus = downloadStatus;
			this.CreateTime = info.startTime;
			// UpdateTime carries the item's end time only when the status is Downloaded. For any
			// other status it is DateTime.MinValue, even if info.endTime already holds a value.
			this.UpdateTime = ((downloadStatus == UploadSoftStatus.Downloaded) ? info.endTime : DateTime.MinValue);
			this.Progress = info.progress;
			this.State = info.state;
			// ServerIP receives the item's localIp field as is, so it holds whatever address the
			// item records there.
			this.ServerIP = info.localIp;
			this.Speed = info.speed;
			this.Url = info.url;
			// Size stays a string, copied unchanged from the item.
			this.Size = info.size;
		}
	}
}
