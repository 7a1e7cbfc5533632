// Stand-in for MQTTnet 4 (MQTTnet.MqttFactory), which no registry serves for net48.
using MQTTnet.Client;
using MQTTnet.Diagnostics;

namespace MQTTnet
{
    /// <summary>Makes clients that all log through one logger.</summary>
    public class MqttFactory
    {
        private readonly MqttNetEventLogger logger;

        public MqttFactory(MqttNetEventLogger logger)
        {
            this.logger = logger;
        }

        public MqttClient CreateMqttClient()
        {
            return new MqttClient(logger);
        }
    }
}
