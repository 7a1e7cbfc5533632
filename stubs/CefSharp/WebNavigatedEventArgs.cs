// Stand-in for the browser engine's navigation event args, which no registry serves.
using System;

namespace selbeLia
{
    /// <summary>
    /// Raised when the browser has gone to Url: once when the address is taken (IsLoadingComplete
    /// false) and once when the page has loaded (IsLoadingComplete true).
    /// </summary>
    public class WebNavigatedEventArgs : EventArgs
    {
        public WebNavigatedEventArgs(string url, bool isLoadingComplete)
        {
            Url = url;
            IsLoadingComplete = isLoadingComplete;
        }

        public string Url { get; }
        public bool IsLoadingComplete { get; }
    }
}
