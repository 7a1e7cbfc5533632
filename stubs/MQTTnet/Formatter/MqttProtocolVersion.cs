// Stand-in for MQTTnet 4 (MQTTnet.Formatter.MqttProtocolVersion), which no registry serves for net48.
// The stand-in client speaks MQTT 3.1.1 only.
namespace MQTTnet.Formatter
{
    public enum MqttProtocolVersion
    {
        V311 = 4
    }
}
