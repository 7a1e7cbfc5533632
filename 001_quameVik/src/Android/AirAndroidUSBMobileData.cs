/*
 * Reuses the iOS cast remote-control handling unchanged, only passing the device to its base.
 */
namespace quameVik.Android
{
    public class AirAndroidUSBMobileData : AirIOSCastMobileData
    {
        public AirAndroidUSBMobileData(AirDevice dev)
            : base(dev)
        {
        }
    }
}
