using System;

namespace quameVik.Android.RemoteSupport
{
    /// <summary>What went wrong in a request made for an account.</summary>
    public class AirServerRequestError
    {
        public string AccountID;
        public AirRequestErrorType Type;
        public Exception Exception;

        public AirServerRequestError(string strAccountID)
        {
            AccountID = strAccountID;
        }
    }
}
