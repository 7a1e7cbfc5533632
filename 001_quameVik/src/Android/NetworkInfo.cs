using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace quameVik.Android
{
    /// <summary>This PC's network connection.</summary>
    public class NetworkInfo
    {
        /// <summary>The IPv4 gateway; empty when the PC has no network.</summary>
        public string IPv4GateWay = string.Empty;

        public static NetworkInfo GetDefaultNetConnection()
        {
            NetworkInfo info = new NetworkInfo();
            foreach (NetworkInterface nic in NetworkInterface.GetAllNetworkInterfaces().Where(n => n.OperationalStatus == OperationalStatus.Up))
            {
                GatewayIPAddressInformation gateway = nic.GetIPProperties().GatewayAddresses.FirstOrDefault(g => g.Address.AddressFamily == AddressFamily.InterNetwork);
                if (gateway != null)
                {
                    info.IPv4GateWay = gateway.Address.ToString();
                    break;
                }
            }
            return info;
        }
    }
}
