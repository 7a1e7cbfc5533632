// Stand-in for the browser engine's navigation event args, which no registry serves.
using System;

namespace selbeLia
{
    /// <summary>
    /// Raised before the browser goes to TargetUrl; Url is the address shown until then ("" before
    /// the first page). Setting Cancel keeps the browser where it is.
    /// </summary>
    public class WebNavigatingEventArgs : EventArgs
    {
        public WebNavigatingEventArgs(string url, string targetUrl)
        {
            Url = url;
            TargetUrl = targetUrl;
        }

        public string Url { get; }
        public string TargetUrl { get; }
        public bool Cancel { get; set; }
    }
}
