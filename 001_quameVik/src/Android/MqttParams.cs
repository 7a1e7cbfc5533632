using KeyVal = System.Collections.Generic.Dictionary<object, object>;

namespace quameVik.Android
{
    /// <summary>One signalling message handed to the viewer or source handler of MqttRTCClient.</summary>
    public class MqttParams
    {
        public MqttMethodType MethodType;
        public int MsgID;
        public KeyVal Json;
        public string JsonString;
        public bool IsResponse;
        public string Pid;
    }
}
