// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientSubscribeResultItem), which no registry serves for net48.
namespace MQTTnet.Client
{
    public class MqttClientSubscribeResultItem
    {
        public MqttClientSubscribeResultItem(MqttClientSubscribeResultCode resultCode)
        {
            ResultCode = resultCode;
        }

        public MqttClientSubscribeResultCode ResultCode { get; }
    }
}
