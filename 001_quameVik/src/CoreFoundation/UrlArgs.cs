/*
 * Splits a URL string at construction into the text a scheme-and-host pattern matches, a root
 * derived from it by GetRootUrl, and any remainder, all exposed through read-only properties.
 */
namespace quameVik.CoreFoundation
{
    using System;
    using System.Collections;
    using System.Text.RegularExpressions;

    public partial class UrlArgs
    {
        private string m_MainUrl;
        private string m_ParaUrl;
        private string m_RootUrl;

        public UrlArgs(string url)
        {
            Regex regex = new Regex("^(http|https|ftp)\\://([a-z0-9_./?/*#&=/\\-;~!@`'\\s%+$,<>()^|]+?\\.([a-z0-9_/?/*#&=/\\-;~, ])*)(\\:(\\d+))?($|[/?].+?)$", RegexOptions.IgnoreCase);
            IList list = new ArrayList();
            foreach (Match match in regex.Matches(url))
            {
                list.Add(match.Value);
            }
            // Anchored at both ends, the pattern yields at most one match; input it rejects leaves
            // the list empty, so list[0] throws ArgumentOutOfRangeException.
            this.m_MainUrl = Convert.ToString(list[0]);
            this.m_RootUrl = GetRootUrl(this.m_MainUrl);
            // ParaUrl is set only when the input is longer than the matched text; otherwise it
            // stays null.
            if (url.Length > this.m_MainUrl.Length)
            {
                this.m_ParaUrl = url.Substring(this.m_MainUrl.Length);
            }
        }

        public string MainUrl
        {
            get
            {
                return this.m_MainUrl;
            }
        }

        public string ParaUrl
        {
            get
            {
                return this.m_ParaUrl;
            }
        }

        public string RootUrl
        {
            get
            {
                return this.m_RootUrl;
            }
        }
    }
}
