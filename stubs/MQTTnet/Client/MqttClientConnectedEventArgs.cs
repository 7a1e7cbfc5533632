// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientConnectedEventArgs), which no registry serves for net48.
using System;

namespace MQTTnet.Client
{
    public class MqttClientConnectedEventArgs : EventArgs
    {
        public MqttClientConnectedEventArgs(MqttClientConnectResult connectResult)
        {
            ConnectResult = connectResult;
        }

        public MqttClientConnectResult ConnectResult { get; }
    }
}
