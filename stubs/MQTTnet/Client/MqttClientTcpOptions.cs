// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientTcpOptions), which no registry serves for net48.
namespace MQTTnet.Client
{
    /// <summary>The broker's host name or address and its TCP port.</summary>
    public class MqttClientTcpOptions
    {
        public string Server { get; set; }
        public int Port { get; set; } = 1883;
    }
}
