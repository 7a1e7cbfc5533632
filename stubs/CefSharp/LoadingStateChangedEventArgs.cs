// Stand-in for the browser engine's event args (LoadingStateChanged), which no registry serves.
using System;

namespace selbeLia
{
    /// <summary>Raised when the browser starts or stops loading a page.</summary>
    public class LoadingStateChangedEventArgs : EventArgs
    {
        public LoadingStateChangedEventArgs(bool isLoading)
        {
            IsLoading = isLoading;
        }

        public bool IsLoading { get; }
    }
}
