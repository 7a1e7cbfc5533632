using System.IO;

namespace quameVik.CoreFoundation
{
    public partial class WebUrl
    {
        /// <summary>The channel the program was given out through; it picks the URL table.</summary>
        private static string GetReferrer()
        {
            return Common.GetChannelID();
        }

        /// <summary>The resource folder of the channel's URL table, e.g. "WebUrl\0".</summary>
        private static string GetResourceFolder(string referrer)
        {
            return Path.Combine("WebUrl", referrer ?? "0");
        }
    }
}
