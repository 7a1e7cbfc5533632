using System.Text;
using MQTTnet.Client;

namespace quameVik.Android
{
    /// <summary>The user name and password that an MQTT connection signs in with.</summary>
    public class MqttPassword : IMqttClientCredentialsProvider
    {
        public string UserName { get; set; }
        public string Password { get; set; }

        public string GetUserName(MqttClientOptions clientOptions)
        {
            return UserName;
        }

        public byte[] GetPassword(MqttClientOptions clientOptions)
        {
            return Password == null ? null : Encoding.UTF8.GetBytes(Password);
        }
    }
}
