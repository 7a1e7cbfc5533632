// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientPublishReasonCode), which no registry serves for net48.
namespace MQTTnet.Client
{
    public enum MqttClientPublishReasonCode
    {
        Success = 0
    }
}
