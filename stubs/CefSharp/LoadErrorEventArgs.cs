// Stand-in for the browser engine's event args (LoadError), which no registry serves.
using System;

namespace selbeLia
{
    /// <summary>
    /// Raised when a page cannot be loaded. ErrorCode is negative (a network error number) and
    /// ErrorText names it (e.g. ERR_NAME_NOT_RESOLVED). Setting Cancel keeps the browser from
    /// showing its own error text for the failed page.
    /// </summary>
    public class LoadErrorEventArgs : EventArgs
    {
        public LoadErrorEventArgs(string failedUrl, int errorCode, string errorText)
        {
            FailedUrl = failedUrl;
            ErrorCode = errorCode;
            ErrorText = errorText;
        }

        public string FailedUrl { get; }
        public int ErrorCode { get; }
        public string ErrorText { get; }
        public bool Cancel { get; set; }
    }
}
