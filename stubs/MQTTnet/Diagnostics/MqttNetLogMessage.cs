// Stand-in for MQTTnet 4 (MQTTnet.Diagnostics.MqttNetLogMessage), which no registry serves for net48.
namespace MQTTnet.Diagnostics
{
    public class MqttNetLogMessage
    {
        public MqttNetLogMessage(string message)
        {
            Message = message;
        }

        public string Message { get; }
    }
}
