// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientDisconnectOptions), which no registry serves for net48.
namespace MQTTnet.Client
{
    public class MqttClientDisconnectOptions
    {
        public MqttClientDisconnectReason Reason { get; set; }
        public string ReasonString { get; set; }
    }
}
