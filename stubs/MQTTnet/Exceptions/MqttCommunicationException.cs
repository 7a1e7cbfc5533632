// Stand-in for MQTTnet 4 (MQTTnet.Exceptions.MqttCommunicationException), which no registry serves for net48.
using System;

namespace MQTTnet.Exceptions
{
    /// <summary>Thrown when the connection to the broker fails, is lost or times out.</summary>
    public class MqttCommunicationException : Exception
    {
        public MqttCommunicationException(string message, Exception innerException = null)
            : base(message, innerException)
        {
        }
    }
}
