/*
 * Reports the state of one install identified by UrlId: its UploadSoftStatus, the IsCracked flag,
 * a device identity, a download speed held as text and any error message. All members are plain
 * get/set properties with no checks, so unset strings stay null.
 */
namespace quameVik.CoreFoundation
{
	public class InstallSoftStatusArgs
	{
		private string urlId;

		private UploadSoftStatus installStatus;

		private bool isCracked;

		private string deviceIdentity;

		/// <summary>
		/// A string, unlike the long Speed in UploadSoftStatusArgs, so any arithmetic on it
		/// requires parsing first.
		/// </summary>
		private string downloadSpeed;

		private string errorInfo;

		public string UrlId
		{
			get { return this.urlId; }
			set { this.urlId = value; }
		}

		public UploadSoftStatus InstallStatus
		{
			get { return this.installStatus; }
			set { this.installStatus = value; }
		}

		public bool IsCracked
		{
			get { return this.isCracked; }
			set { this.isCracked = value; }
		}

		public string DeviceIdentity
		{
			get { return this.deviceIdentity; }
			set { this.deviceIdentity = value; }
		}

		public string DownloadSpeed
		{
			get { return this.downloadSpeed; }
			set { this.downloadSpeed = value; }
		}

		public string ErrorInfo
		{
			get { return this.errorInfo; }
			set { this.errorInfo = value; }
		}

		public InstallSoftStatusArgs()
		{
		}
	}
}
