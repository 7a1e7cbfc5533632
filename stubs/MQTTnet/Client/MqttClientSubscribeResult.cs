// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientSubscribeResult), which no registry serves for net48.
using System.Collections.Generic;

namespace MQTTnet.Client
{
    /// <summary>The broker's answer to SUBSCRIBE: one item per topic. MQTT 3.1.1 gives no reason string.</summary>
    public class MqttClientSubscribeResult
    {
        public MqttClientSubscribeResult(IReadOnlyCollection<MqttClientSubscribeResultItem> items)
        {
            Items = items;
        }

        public IReadOnlyCollection<MqttClientSubscribeResultItem> Items { get; }
        public string ReasonString => null;
    }
}
