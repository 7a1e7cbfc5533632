using System;

namespace quameVik.Android
{
    /// <summary>Where the link speed notes go.</summary>
    public static class SpeedRecord
    {
        public static EventHandler<SpeedRecordEventArgs> SpeedRecordNotify;

        public class SpeedRecordEventArgs : EventArgs
        {
            public string action;
        }
    }
}
