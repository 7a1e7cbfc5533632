using System;

namespace quameVik.CoreFoundation
{
    public partial class UrlArgs
    {
        /// <summary>The scheme and host of the address, e.g. "http://a.b.c/" for "http://a.b.c/d/e".</summary>
        private static string GetRootUrl(string url)
        {
            Uri uri;
            if (Uri.TryCreate(url, UriKind.Absolute, out uri))
                return uri.GetLeftPart(UriPartial.Authority) + "/";
            return url;
        }
    }
}
