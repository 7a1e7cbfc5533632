// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientPublishResult), which no registry serves for net48.
namespace MQTTnet.Client
{
    /// <summary>
    /// A publish that returns has reached the broker as its level asks (QoS 1: PUBACK, QoS 2:
    /// PUBCOMP); one that fails throws. MQTT 3.1.1 gives no reason string.
    /// </summary>
    public class MqttClientPublishResult
    {
        public bool IsSuccess => ReasonCode == MqttClientPublishReasonCode.Success;
        public MqttClientPublishReasonCode ReasonCode { get; set; }
        public string ReasonString => null;
    }
}
