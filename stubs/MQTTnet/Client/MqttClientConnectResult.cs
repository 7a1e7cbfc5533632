// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientConnectResult), which no registry serves for net48.
namespace MQTTnet.Client
{
    /// <summary>The broker's answer to CONNECT.</summary>
    public class MqttClientConnectResult
    {
        public MqttClientConnectResultCode ResultCode { get; set; }

        public override string ToString()
        {
            return "ResultCode: " + ResultCode;
        }
    }
}
