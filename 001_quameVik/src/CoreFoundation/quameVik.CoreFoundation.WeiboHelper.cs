/*
 * Static string helpers for encoding and query building; as written, each method returns null
 * whatever arguments it receives.
 */
namespace quameVik.CoreFoundation
{
	public class WeiboHelper
	{
		public static string UrlEncodeStrict(string value)
		{
			return null;
		}

		public static string PercentEncode(string s)
		{
			return null;
		}

		public static string BuildQueryString(params quameVik.CoreFoundation.WeiboParameter[] parameters)
		{
			return null;
		}
	}
}
