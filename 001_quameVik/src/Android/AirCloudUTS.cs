using quameVik.Android;

namespace quameVik.Android
{
	/// <summary>
	/// android的CloudUTS
	/// </summary>
	public class AirCloudUTS
	{
		/// <summary>
		/// All fields keep their defaults until assigned: both timestamps start at zero and
		/// DeviceID starts null.
		/// </summary>
		public AirCloudUTS()
		{
		}
		
		/// <summary>
		/// 用户uts
		/// </summary>
		public long UTS;
		/// <summary>
		/// 用户视频 uts
		/// </summary>
		public long VideoUTS;
		/// <summary>
		/// 用于标识的唯一ID
		/// </summary>
		public string DeviceID;
	}
}
