/*
 * Steps are numbered 0 to 29 with no gaps, None at zero.
 */
namespace quameVik.Android
{
    public enum RTCStep
    {
        None = 0,
        Ready = 1,
        Mqtt = 2,
        MqttRegister = 3,
        MqttWaitingSdp = 4,
        MqttWaitingICE = 5,
        Init = 6,
        SetMediaCallback = 7,
        SetOptions = 8,
        Start = 9,
        /// <summary>
        /// GetLocalSdp through SetRemoteIce take 10 to 14, before Stop at 15; SetLocalSdp,
        /// SetLocalIce and SetLocalAnswer come later at 26 to 28.
        /// </summary>
        GetLocalSdp = 10,
        GetLocalIce = 11,
        SetRemoteSdp = 12,
        SetRemoteAnswer = 13,
        SetRemoteIce = 14,
        Stop = 15,
        IceState = 16,
        MicrophoneState = 17,
        AudioState = 18,
        VideoState = 19,
        VideoStateLocal = 20,
        SetResolution = 21,
        SetFrame = 22,
        RtcStats = 23,
        DataChannelStats = 24,
        CandidateStats = 25,
        SetLocalSdp = 26,
        SetLocalIce = 27,
        SetLocalAnswer = 28,
        PeerConnectionState = 29
    }
}
