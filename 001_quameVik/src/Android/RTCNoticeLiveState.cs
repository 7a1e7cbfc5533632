/*
 * Holds what is known about a live session: the open state of its data channel, its local and
 * remote audio and video, and its ICE connection, all starting at Unknown. It also holds the
 * settings used when a data channel is set up.
 */
using System.Windows.Forms;
using CoreTag;

namespace quameVik.Android
{
    public class RTCNoticeLiveState
    {
        public RTCOpenState DataChannelState;
        public RTCOpenState LocalAudioState;
        public RTCOpenState LocalVideoState;
        public RTCOpenState RemoteAudioState;
        public RTCOpenState RemoteVideoState;
        private RTCIceState connectionState;
        public RTCIceState IceConnectionState;
        /// <summary>
        /// Returns the private connectionState once it is anything but Unknown, and otherwise falls
        /// back to IceConnectionState.
        /// </summary>
        public RTCIceState ConnnectionState
        {
            get
            {
                if (connectionState != RTCIceState.Unknown)
                {
                    return connectionState;
                }
                return this.IceConnectionState;
            }
        }

        public RTCNoticeLiveState()
        {
            this.DataChannelState = RTCOpenState.Unknown;
            this.LocalAudioState = RTCOpenState.Unknown;
            this.LocalVideoState = RTCOpenState.Unknown;
            this.RemoteAudioState = RTCOpenState.Unknown;
            this.RemoteVideoState = RTCOpenState.Unknown;
            this.connectionState = RTCIceState.Unknown;
            this.IceConnectionState = RTCIceState.Unknown;
        }
    }

    public class RTCDataChannelParameter
    {
        public RTCOpenState State;
        public int RetransmitsMode;
        public int MaxRetransmitTime;
        public int MaxRetransmits;

        public string DCSendLabel;

        /// <summary>
        /// Only the retransmit limits and the label get defaults. State and RetransmitsMode keep
        /// their zero values, so State is not set to Unknown the way RTCNoticeLiveState sets its
        /// states.
        /// </summary>
        public RTCDataChannelParameter()
        {
            this.MaxRetransmitTime = 2000;
            this.MaxRetransmits = 2;
            this.DCSendLabel = "Video";
        }
    }

}
