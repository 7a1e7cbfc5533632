using System;

namespace quameVik.Android
{
    /// <summary>The reply of an object-storage upload call.</summary>
    public class CallRet : EventArgs
    {
        public int StatusCode;
        public string Response;
        public Exception Exception;

        public bool OK
        {
            get { return StatusCode == 200; }
        }
    }
}
