/*
 * Pairs a task handler with an arbitrary payload object and a retry counter that starts at zero.
 */
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirDataCollectorCommonTask
	{
		public AirDataCollectorTaskHandler Handler;

		public object Data;

		public int CurrentRetry;

		public AirDataCollectorCommonTask(AirDataCollectorTaskHandler handler, object objData)
		{
			this.Handler = handler;
			this.Data = objData;
		}
	}
}
