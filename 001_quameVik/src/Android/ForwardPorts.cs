/*
 * Holds a device's forwarded local port and local web port, together with settable ranges for its
 * file transfer, media stream, screen mirror and heartbeat links. Only LocalPort takes part in
 * identity: Equals and GetHashCode use it alone. Both + operators return a fresh instance whose
 * LocalPort is the sum, while every other value stays at its default. Empty is one shared instance
 * with every value at zero.
 */
using System;

namespace quameVik.Android
{
    public sealed class ForwardPorts
    {
        /// <summary>
        /// Built with the parameterless constructor, so all ports and ranges are 0, and the same
        /// object is handed to every caller of Empty.
        /// </summary>
        private static readonly ForwardPorts empty = new ForwardPorts();

        private int localPort;

        private int localWebPort;

        internal ForwardPorts()
        {
        }

        internal ForwardPorts(int local, int localweb)
        {
            LocalPort = local;
            LocalWebPort = localweb;
        }

        // The ranges of local ports a device's links may use (PortManager.GetAvailablePort).
        public int FileTransferStartPort { get; set; }
        public int FileTransferEndPort { get; set; }
        public int StreamMediaStartPort { get; set; }
        public int StreamMediaEndPort { get; set; }
        public int ScreenMirrorStartPort { get; set; }
        public int ScreenMirrorEndPort { get; set; }
        public int RandomHeartbeatStartPort { get; set; }
        public int RandomHeartbeatEndPort { get; set; }
        public int RandomReceiveHeartBeatStartPort { get; set; }
        public int RandomReceiveHeartBeatEndPort { get; set; }

        internal static ForwardPorts Empty
        {
            get
            {
                return empty;
            }
        }

        internal int LocalPort
        {
            get
            {
                return localPort;
            }
            set
            {
                localPort = value;
            }
        }

        internal int LocalWebPort
        {
            get
            {
                return localWebPort;
            }
            set
            {
                localWebPort = value;
            }
        }

        /// <summary>
        /// Example: LocalPort 8000 plus LocalPort 5 gives a new instance printing { 8005, 0 };
        /// neither operand is changed.
        /// </summary>
        public static ForwardPorts operator +(ForwardPorts af, ForwardPorts bf)
        {
            ForwardPorts forwardPorts = new ForwardPorts();
            forwardPorts.LocalPort = af.LocalPort + bf.LocalPort;
            return forwardPorts;
        }

        public static ForwardPorts operator +(ForwardPorts p, int value)
        {
            ForwardPorts forwardPorts = new ForwardPorts();
            forwardPorts.LocalPort = p.LocalPort + value;
            return forwardPorts;
        }

        public override bool Equals(object obj)
        {
            if (this == obj)
                return true;
            if (obj == null)
                return false;
            ForwardPorts forwardPorts = obj as ForwardPorts;
            if (forwardPorts == null)
                return false;
            // Instances that differ only in LocalWebPort or in the ranges compare equal.
            return LocalPort.Equals(forwardPorts.LocalPort);
        }

        public override int GetHashCode()
        {
            return LocalPort.GetHashCode();
        }

        public override string ToString()
        {
            // Doubled braces print literal braces, e.g. { 8000, 9000 }.
            return string.Format("{{ {0}, {1} }}", LocalPort, LocalWebPort);
        }
    }
}
