using NLog;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Threading;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Single manager for cloud transfers, keyed per device, raising callbacks and a logout event.
    /// </summary>
    public class AirCloudManager
    {
        /// <summary>
        /// Instance behind Manager; the private constructor keeps other code from creating another
        /// one.
        /// </summary>
        private static AirCloudManager _manager;
        /// <summary>
        /// Created in the static constructor so it exists before any instance access that locks on
        /// it.
        /// </summary>
        private static readonly object _lockObj;
        /// <summary>
        /// Readonly, so the dictionary reference is fixed while its contents can still change.
        /// </summary>
        private readonly Dictionary<string, AirCloud> _clouds;

        public event AirCloudEventHandler CallBack;

        /// <summary>
        /// Uses ThreadStart as a parameterless void delegate, so handlers take no arguments.
        /// </summary>
        public event ThreadStart OnLogout;

        /// <summary>
        /// As shown, the getter returns null and never hands out _manager.
        /// </summary>
        public static AirCloudManager Manager
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get => default(AirCloudManager);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private AirCloudManager()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Start(AirDevice dev, AirCloudUTS uts, AirCloudFromType fromType)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void VerifySetting(AirDevice dev)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnAirEvent(object sender, AirEventArgs e)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Cancel(AirDevice dev, AirCloudFromType fromType)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AirCloud GetAirCloud(AirDevice dev) => default(AirCloud);

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OnCallBack(AirDevice dev, AirCloudType type, AirCloud cloud)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Logout()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static AirCloudManager()
        {
            _lockObj = new object();
        }
    }
}
