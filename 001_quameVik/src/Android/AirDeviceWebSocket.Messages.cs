using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using WebSocket4Net;

namespace quameVik.Android
{
    /// <summary>
    /// The message half of the device link: what comes in (an "ok" acknowledges, anything else is
    /// handed to the listeners), what waits while the link is down, and the reconnect.
    /// </summary>
    public partial class AirDeviceWebSocket
    {
        /// <summary>When set, the link is only polled for messages and not watched by the open check.</summary>
        private bool blnBBWebsocketMsgPollingMode = false;
        /// <summary>Messages sent while the link was not open; sent in order once it opens.</summary>
        private readonly Queue<string> pendingMessages = new Queue<string>();
        private string lan7bbToken = string.Empty;

        /// <summary>Takes the LAN token of the device, which the next open hands to it.</summary>
        private void InitToken()
        {
            lan7bbToken = device != null && device.DynamicData != null && device.DynamicData.ContainsKey("lan7bb") ? Convert.ToString(device.DynamicData["lan7bb"]) : string.Empty;
        }

        /// <summary>
        /// Opens the link with the token, over the LAN when the device has a LAN address and was not
        /// reached through the relay (OpenWebSocket's flag true means the relay).
        /// </summary>
        private void ConnectToken()
        {
            OpenWebSocket(device == null || string.IsNullOrEmpty(device.IPForLan) || device.DeviceStatus == AirDeviceStatus.WAN, lan7bbToken);
        }

        private void ProcessMessage(string strMessage)
        {
            if (strMessage == "ok")
                return;
            ResolveData(strMessage, string.Empty);
            if (dataReceivedHandler != null)
                dataReceivedHandler(null, new DataReceivedEventArgs(System.Text.Encoding.UTF8.GetBytes(strMessage)));
        }

        /// <summary>A message from the device: the link is alive, and what waited can go now.</summary>
        private void ResolveData(string strData, string strFrom)
        {
            FlushPending();
        }

        /// <summary>Keeps the message for when the link is open, and opens it.</summary>
        private void SendMessageMultilinks(string strMessage)
        {
            lock (pendingMessages)
                pendingMessages.Enqueue(strMessage);
            WebSocketConnect();
            FlushPending();
        }

        private void FlushPending()
        {
            lock (pendingMessages)
            {
                while (pendingMessages.Count > 0 && WebSocketIsOpen())
                    this.webSocket.Send(pendingMessages.Dequeue());
            }
        }

        private int reconnecting;

        /// <summary>Connects again after 3 s while the device is online; one wait at a time.</summary>
        private void Reconnect()
        {
            if (device == null || !device.IsDeviceOnline() || System.Threading.Interlocked.Exchange(ref reconnecting, 1) == 1)
                return;
            new System.Threading.Thread(() =>
            {
                System.Threading.Thread.Sleep(3000);
                reconnecting = 0;
                if (device.IsDeviceOnline())
                    WebSocketConnect();
            }) { IsBackground = true }.Start();
        }
    }

}
