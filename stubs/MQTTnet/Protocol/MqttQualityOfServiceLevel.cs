// Stand-in for MQTTnet 4 (MQTTnet.Protocol.MqttQualityOfServiceLevel), which no registry serves for net48.
namespace MQTTnet.Protocol
{
    public enum MqttQualityOfServiceLevel
    {
        AtMostOnce = 0,
        AtLeastOnce = 1,
        ExactlyOnce = 2
    }
}
