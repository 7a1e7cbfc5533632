// Stand-in for MQTTnet 4 (MQTTnet.Diagnostics.MqttNetEventLogger), which no registry serves for net48.
using System;

namespace MQTTnet.Diagnostics
{
    /// <summary>Passes every log line of the clients made by a factory on to LogMessagePublished.</summary>
    public class MqttNetEventLogger
    {
        public event EventHandler<MqttNetLogMessagePublishedEventArgs> LogMessagePublished;

        internal void Publish(string message)
        {
            LogMessagePublished?.Invoke(this, new MqttNetLogMessagePublishedEventArgs(new MqttNetLogMessage(message)));
        }
    }
}
