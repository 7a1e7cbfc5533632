/*
 * Holds a device's battery, signal, network address and time readings as public fields.
 */
namespace quameVik.Android
{
    public class skDeviceStatus
    {
        public int battery;
        public int wifi;
        public int gsm;
        public long update_unix;
        public long server_unix;
        public string ip;
        public int ip_port;
        public int use_wifi;
        public int batterycharging;
        public long timeout;

        public skDeviceStatus()
        {
            // Every numeric field starts at -1 rather than 0, and ip starts empty.
            battery = -1;
            wifi = -1;
            gsm = -1;
            update_unix = -1;
            server_unix = -1;
            ip = string.Empty;
            ip_port = -1;
            use_wifi = -1;
            batterycharging = -1;
            timeout = -1;
        }
    }
}
