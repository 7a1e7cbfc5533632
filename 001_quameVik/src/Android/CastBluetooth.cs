using System.Runtime.CompilerServices;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Plain holder for a Bluetooth cast entry; all three strings start as null.
    /// </summary>
    public class CastBluetooth
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public CastBluetooth()
        {
        }

        public string lan { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public string url { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public string title { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }
    }
}
