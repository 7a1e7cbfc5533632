// Stand-in for MQTTnet 4 (MQTTnet.Diagnostics.MqttNetLogMessagePublishedEventArgs), which no registry serves for net48.
using System;

namespace MQTTnet.Diagnostics
{
    public class MqttNetLogMessagePublishedEventArgs : EventArgs
    {
        public MqttNetLogMessagePublishedEventArgs(MqttNetLogMessage logMessage)
        {
            LogMessage = logMessage;
        }

        public MqttNetLogMessage LogMessage { get; }
    }
}
