using System;
using System.Net.Sockets;

namespace quameVik.Android
{
    /// <summary>Text received on a socket.</summary>
    public class SocketEventArgs : EventArgs
    {
        public string Data { get; set; }
        public Socket Socket { get; set; }
    }
}
