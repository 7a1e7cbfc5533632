// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientSubscribeResultCode), which no registry serves for net48.
namespace MQTTnet.Client
{
    public enum MqttClientSubscribeResultCode
    {
        GrantedQoS0 = 0,
        GrantedQoS1 = 1,
        GrantedQoS2 = 2,
        UnspecifiedError = 128
    }
}
