// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttApplicationMessageReceivedEventArgs), which no registry serves for net48.
using System;

namespace MQTTnet.Client
{
    public class MqttApplicationMessageReceivedEventArgs : EventArgs
    {
        public MqttApplicationMessageReceivedEventArgs(MqttApplicationMessage applicationMessage)
        {
            ApplicationMessage = applicationMessage;
        }

        public MqttApplicationMessage ApplicationMessage { get; }
    }
}
