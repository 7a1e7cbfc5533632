// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientDisconnectReason), which no registry serves for net48.
namespace MQTTnet.Client
{
    public enum MqttClientDisconnectReason
    {
        NormalDisconnection = 0,
        UnspecifiedError = 128
    }
}
