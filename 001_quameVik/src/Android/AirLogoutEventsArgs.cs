using System;

namespace quameVik.Android
{
    /// <summary>Asks the listeners whether the user may sign out now; any of them can refuse.</summary>
    public class AirLogoutEventsArgs : EventArgs
    {
        public bool CanLogout = true;
        public string Reason;
    }
}
