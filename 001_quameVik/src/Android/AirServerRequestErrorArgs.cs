using System;

namespace quameVik.Android
{
    /// <summary>
    /// Outcome of a request to one of the servers: the error code and message the server or the
    /// transport gave, whether the reply could not be read, and the raw reply.
    /// </summary>
    public class AirServerRequestErrorArgs : EventArgs
    {
        /// <summary>A field, as callers pass it by ref.</summary>
        public int ErrCode;

        public string ErrMsg { get; set; }

        public bool IsError { get; set; }

        public bool IsInvalidResponse { get; set; }

        public Exception Exception { get; set; }

        public string Response { get; set; }

        /// <summary>Details of the failed request (e.g. the AirServerRequestError of a URL look-up).</summary>
        public object Args { get; set; }
    }
}
