using System;

namespace quameVik.Android
{
    /// <summary>A token refresh request: the url that needs it, the new token and whether it worked.</summary>
    public class TokenArgs : EventArgs
    {
        public string Url { get; set; }
        public string Token { get; set; }
        public bool Result { get; set; }
    }
}
