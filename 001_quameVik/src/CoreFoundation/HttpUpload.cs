/*
 * Holds the settings for uploading one local file to a URL: the local path, the target address
 * stored behind iPath, an optional caller tag, and optional progress and completion callbacks. The
 * constructor overloads fill progressively more of these fields; nothing is validated.
 */
namespace quameVik.CoreFoundation
{
	public class HttpUpload
	{
		private string pcPath;

		private string remotePath;

		private string fileFormName;

		private object tag;

		private HttpUploadProgressHandler callBackProgress;

		private HttpUploadCompletedHandler callBackCompleted;

		private HttpUploadProgressEventArgs callBackProgArgs;

		private HttpUploadCompletedEventArgs callBackCompletedArgs;

		public string PcPath
		{
			get { return this.pcPath; }
			set { this.pcPath = value; }
		}

		/// <summary>
		/// Backed by the remotePath field; every constructor stores its postUrl argument here.
		/// </summary>
		public string iPath
		{
			get { return this.remotePath; }
			set { this.remotePath = value; }
		}

		public object Tag
		{
			get { return this.tag; }
			set { this.tag = value; }
		}

		/// <summary>
		/// With this overload both callback fields and the tag stay null.
		/// </summary>
		public HttpUpload(string pcPath, string postUrl)
		{
			this.pcPath = pcPath;
			this.iPath = postUrl;
		}

		public HttpUpload(string pcPath, string postUrl, HttpUploadProgressHandler callBackProgress, HttpUploadCompletedHandler callBackCompleted)
		{
			this.pcPath = pcPath;
			this.iPath = postUrl;
			this.callBackCompleted = callBackCompleted;
			this.callBackProgress = callBackProgress;
		}

		/// <summary>
		/// Like the four-argument overload, but also stores a caller-defined tag that can identify
		/// this upload later.
		/// </summary>
		public HttpUpload(string pcPath, string postUrl, HttpUploadProgressHandler callBackProgress, HttpUploadCompletedHandler callBackCompleted, string phonePath, object tag)
		{
			this.pcPath = pcPath;
			this.iPath = postUrl;
			this.callBackCompleted = callBackCompleted;
			this.callBackProgress = callBackProgress;
			this.tag = tag;
		}

		/// <summary>
		/// Cancels by setting Cancel on the stored completion arguments, a CancelEventArgs, rather
		/// than by stopping a transfer itself.
		/// </summary>
		public void CancelUpload()
		{
			this.callBackCompletedArgs.Cancel = true;
		}
	}
}
