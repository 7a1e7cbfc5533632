/*
 * Builds a MediaInfo from the file and returns its Mp3Begin as text.
 */
using System.Security.Cryptography;

namespace quameVik.CoreFoundation
{
	public class Mp3Helper
	{
		public static string GetDNA(string mp3File)
		{
            return new MediaInfo(mp3File).Mp3Begin.ToString();
        }
    }
}
