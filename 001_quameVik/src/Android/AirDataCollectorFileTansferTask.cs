/*
 * Wraps one download item with a retry counter that starts at zero when the task is constructed.
 */
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirDataCollectorFileTansferTask
	{
		public MultiThreadDownloadItemInfo Item;

		public int CurrentRetry;

		public AirDataCollectorFileTansferTask(MultiThreadDownloadItemInfo item)
		{
			this.Item = item;
		}
	}
}
