using System.Runtime.CompilerServices;

namespace quameVik.Android
{
    public static class AirSpecialVerion
    {
        /// <summary>
        /// Static constructor sets the field once, before first use of the class.
        /// </summary>
        static AirSpecialVerion()
        {
            SeperateNearbyDeviceID = 3200;
        }

        /// <summary>
        /// Public and mutable, so any caller can change it after initialisation.
        /// </summary>
        public static int SeperateNearbyDeviceID;
    }
}
