// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientConnectingEventArgs), which no registry serves for net48.
using System;

namespace MQTTnet.Client
{
    public class MqttClientConnectingEventArgs : EventArgs
    {
        public MqttClientConnectingEventArgs(MqttClientOptions clientOptions)
        {
            ClientOptions = clientOptions;
        }

        public MqttClientOptions ClientOptions { get; }
    }
}
