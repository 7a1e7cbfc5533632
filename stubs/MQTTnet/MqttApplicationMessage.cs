// Stand-in for MQTTnet 4 (MQTTnet.MqttApplicationMessage), which no registry serves for net48.
using MQTTnet.Protocol;

namespace MQTTnet
{
    /// <summary>A message published to, or received on, a topic.</summary>
    public class MqttApplicationMessage
    {
        public string Topic { get; set; }
        public byte[] Payload { get; set; }
        public MqttQualityOfServiceLevel QualityOfServiceLevel { get; set; }
    }
}
