// The stand-in phone as the sender of a cast to a computer's receiver (MyAirPlay, over the receiver's
// stand-in stubs/libAirPlay). Console: "airplay <host:port>" (the receiver's mirror port, MyAirPlay.PortMirror,
// 7100 unless taken), "airplay stop".
// Protocol, over TCP: one line "<device id> <device name>\n", then the drawn screen (Mirror.cs) twice a
// second as frames: width, height (int32) and width*height BGRA pixels. Closing the connection ends the cast.
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        private TcpClient mAirPlay;

        partial void AddAirPlayHandlers()
        {
            Commands["airplay"] = rest =>
            {
                if (rest.Trim() == "stop")
                    StopAirPlay();
                else if (rest.Trim().Length > 0)
                    Console.WriteLine(StartAirPlay(rest.Trim()));
            };
        }

        /// <summary>Connects to the receiver at host:port and casts the screen to it; the result as text.</summary>
        public string StartAirPlay(string receiver)
        {
            StopAirPlay();
            string[] hostPort = receiver.Split(':');
            TcpClient client = new TcpClient();
            try
            {
                client.Connect(hostPort[0], int.Parse(hostPort[1]));
            }
            catch (SocketException ex)
            {
                return "no receiver at " + receiver + ": " + ex.Message;
            }
            Dictionary<string, object> device = Load("device.json") as Dictionary<string, object>;
            string name = device != null && device.ContainsKey("name") ? Convert.ToString(device["name"]) : DeviceId;
            byte[] line = Encoding.UTF8.GetBytes(DeviceId + " " + name + "\n");
            client.GetStream().Write(line, 0, line.Length);
            mAirPlay = client;
            new Thread(() =>
            {
                try
                {
                    while (mAirPlay == client)
                    {
                        WriteScreen(client.GetStream());
                        Thread.Sleep(500);
                    }
                }
                catch (Exception)
                {
                    // the cast stopped or the receiver left
                }
            }) { IsBackground = true }.Start();
            return "casting to " + receiver;
        }

        /// <summary>Ends the cast: the receiver sees the connection close.</summary>
        public void StopAirPlay()
        {
            TcpClient client = mAirPlay;
            mAirPlay = null;
            if (client != null)
                client.Close();
        }
    }
}
