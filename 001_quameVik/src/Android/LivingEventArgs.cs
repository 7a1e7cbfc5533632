using System;

namespace quameVik.Android
{
    /// <summary>Error reported by LivingClient.</summary>
    public class LivingEventArgs : EventArgs
    {
        public string ErrMsg { get; set; }
        public LivingStep Step { get; set; }
    }
}
