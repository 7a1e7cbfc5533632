// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClientDisconnectedEventArgs), which no registry serves for net48.
using System;

namespace MQTTnet.Client
{
    /// <summary>
    /// Raised when a connection ends: closed by this client (Reason and ReasonString as asked), lost,
    /// or never made (Exception says why; ConnectResult holds a refusal by the broker).
    /// </summary>
    public class MqttClientDisconnectedEventArgs : EventArgs
    {
        public MqttClientDisconnectedEventArgs(MqttClientDisconnectReason reason, string reasonString, MqttClientConnectResult connectResult, Exception exception)
        {
            Reason = reason;
            ReasonString = reasonString;
            ConnectResult = connectResult;
            Exception = exception;
        }

        public MqttClientDisconnectReason Reason { get; }
        public string ReasonString { get; }
        public MqttClientConnectResult ConnectResult { get; }
        public Exception Exception { get; }
    }
}
