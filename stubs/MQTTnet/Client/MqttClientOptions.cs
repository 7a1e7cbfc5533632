// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientOptions), which no registry serves for net48.
using System;
using MQTTnet.Formatter;

namespace MQTTnet.Client
{
    public class MqttClientOptions
    {
        public string ClientId { get; set; }
        public MqttProtocolVersion ProtocolVersion { get; set; } = MqttProtocolVersion.V311;
        public IMqttClientCredentialsProvider Credentials { get; set; }
        public MqttClientTcpOptions ChannelOptions { get; set; }

        /// <summary>How long connecting, and each wait for the broker's answer, may take.</summary>
        public TimeSpan Timeout { get; set; } = TimeSpan.FromSeconds(10);
    }
}
