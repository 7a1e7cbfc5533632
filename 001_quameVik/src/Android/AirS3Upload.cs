/*
 * Holds one static hash method, which returns null for any byte array.
 */
using System.Windows.Forms;
namespace quameVik.Android
{
	/// <summary>
	/// S3文件上传
	/// </summary>
	public class AirS3Upload
	{
		public static string ComputeSHA256(byte[] arrBytes)
		{
			return null;
		}
	}
}
