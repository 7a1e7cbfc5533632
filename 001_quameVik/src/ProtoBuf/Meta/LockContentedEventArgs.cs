using System;

using System.Runtime.CompilerServices;

namespace ProtoBuf.Meta
{
    /// <summary>
    /// Event parameters that were used to check is lock was requested for long time.
    /// </summary>
    public sealed class LockContentedEventArgs :  EventArgs
    {
        /// <summary>
        /// Only this assembly can create these arguments. The trace string is stored as given,
        /// including null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal LockContentedEventArgs(string ownerStackTrace)
        {
            this.ownerStackTrace = ownerStackTrace;
        }
        /// <summary>
        /// This is readonly and set once in the constructor, so every handler sees the same value.
        /// </summary>
        private readonly string ownerStackTrace;
        /// <summary>
        /// Stack trace for lock owner.
        /// </summary>
        public string OwnerStackTrace
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return ownerStackTrace; }
        }
    }
}
