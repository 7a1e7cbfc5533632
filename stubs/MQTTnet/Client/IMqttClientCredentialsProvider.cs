// Stand-in for MQTTnet 4 (MQTTnet.Client.IMqttClientCredentialsProvider), which no registry serves for net48.
namespace MQTTnet.Client
{
    /// <summary>Gives the user name and password that CONNECT carries.</summary>
    public interface IMqttClientCredentialsProvider
    {
        string GetUserName(MqttClientOptions clientOptions);
        byte[] GetPassword(MqttClientOptions clientOptions);
    }
}
