/*
 * Caches, per device ID compared without regard to case, local TCP port ranges for five services.
 * Each range starts at the first port at or above a base constant that no active TCP listener
 * holds. GetAvailablePort(string) fills the cache on first use through GetAvailablePort(int), and
 * RemovePort drops an entry so the next call probes again.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace quameVik.Android
{
    public class PortManager
    {
        private static Dictionary<string, ForwardPorts> _dicPort = new Dictionary<string, ForwardPorts>(StringComparer.InvariantCultureIgnoreCase);

        /// <summary>
        /// Repeat calls for the same device return the same object without probing again, even if
        /// those ports have since been taken.
        /// </summary>
        public static ForwardPorts GetAvailablePort(string deviceId)
        {
            ForwardPorts fw;
            if (_dicPort.ContainsKey(deviceId))
            {
                fw = _dicPort[deviceId];
            }
            else
            {

                fw = new ForwardPorts();
                fw.FileTransferStartPort = GetAvailablePort(AirPort.PACKAGE_TRANSFER_PORT_ORIGINIAL);
                fw.StreamMediaStartPort = GetAvailablePort(AirPort.TCP_MEDIA_STREAMING_PORT_ORIGIONAL);
                fw.ScreenMirrorStartPort = GetAvailablePort(AirPort.SCREEN_MIRROR_PORT_ORIGIONAL);
                fw.RandomHeartbeatStartPort = GetAvailablePort(AirPort.SEND_HEARTBEAT_TO_DEVICE);
                fw.RandomReceiveHeartBeatStartPort = GetAvailablePort(AirPort.RECEIVE_HEARTBEAT_FROM_DEVICE);
                // Each end is its start plus 1000, e.g. start 5002 gives end 6002; ports after the
                // start are not checked.
                fw.FileTransferEndPort = fw.FileTransferStartPort + 1000;
                fw.StreamMediaEndPort = fw.StreamMediaStartPort + 1000;
                fw.ScreenMirrorEndPort = fw.ScreenMirrorStartPort + 1000;
                fw.RandomHeartbeatEndPort = fw.RandomHeartbeatStartPort + 1000;
                fw.RandomReceiveHeartBeatEndPort = fw.RandomReceiveHeartBeatStartPort + 1000;
                _dicPort[deviceId] = fw;
            }
            return fw;
        }

        /// <summary>
        /// Does nothing for an unknown device ID.
        /// </summary>
        public static void RemovePort(string deviceId)
        {
            if(_dicPort.ContainsKey(deviceId))
            {
                _dicPort.Remove(deviceId);
            }
        }

        /// <summary>
        /// Only active TCP listeners count; UDP ports and outgoing connections are not checked.
        /// </summary>
        public static bool PortInUse(int port)
        {
            bool inUse = false;
            IPGlobalProperties ipGlobalProperties = IPGlobalProperties.GetIPGlobalProperties();
            IPEndPoint[] ipEndPoints = ipGlobalProperties.GetActiveTcpListeners();
            foreach (IPEndPoint endPoint in ipEndPoints)
            {
                if (endPoint.Port == port)
                {
                    inUse = true;
                    break;
                }
            }
            return inUse;
        }

        /// <summary>
        /// Takes one listener snapshot and rescans it after each hit. With listeners on 5000 and
        /// 5001 and start 5000, both hit and 5002 is returned. With no listeners the start port is
        /// returned.
        /// </summary>
        public static int GetAvailablePort(int intStartPort)
        {
            int intPort = intStartPort;
            bool portInUse = false;
            IPGlobalProperties ipGlobalProperties = IPGlobalProperties.GetIPGlobalProperties();
            IPEndPoint[] ipEndPoints = ipGlobalProperties.GetActiveTcpListeners();
            do
            {
                foreach (IPEndPoint endPoint in ipEndPoints)
                {
                    if (endPoint.Port == intPort)
                    {
                        portInUse = true;
                        intPort++;
                        break;
                    }
                    else
                    {
                        portInUse = false;
                    }
                }
            }
            while (portInUse);
            return intPort;
        }
    }
}
