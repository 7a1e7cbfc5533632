// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientConnectResultCode), which no registry serves for net48.
namespace MQTTnet.Client
{
    public enum MqttClientConnectResultCode
    {
        Success = 0,
        UnspecifiedError = 128,
        UnsupportedProtocolVersion = 132,
        ClientIdentifierNotValid = 133,
        BadUserNameOrPassword = 134,
        NotAuthorized = 135,
        ServerUnavailable = 136
    }
}
