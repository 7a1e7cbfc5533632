// The stand-in phone casting its screen to a computer by the computer's share code (the phone end of
// the program's cast window, frmSOS). Console: "cast <code> [account server] [broker host:port]"
// (defaults http://127.0.0.1:18080 and 127.0.0.1:1883), "cast stop".
// - Look-up: POST /GetUrlGetDeviceByShareCode to the account server's stand-in, in the program's own
//   tokens (the code after the token that names it); the reply's unique_id is the computer's id.
// - Signalling: the sharing end of MqttRTCClient's JSON-RPC over the MQTT broker, under the topics of
//   that id (device type 63, feature 26): announces itself (notify_online) on regist/broadcast/..,
//   takes the viewer that registers on regist/to_hub/.. as its client, answers webrtc_start with ok
//   and webrtc_getSDP with its offer; "cast stop" sends webrtc_stop.
// - Media: the offer names a TCP port on 127.0.0.1 where the viewer's engine (stubs/libWebRTC)
//   connects; the phone sends its drawn screen (Mirror.cs) there twice a second as frames (width,
//   height as int32, then BGRA pixels).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using MQTTnet;
using MQTTnet.Client;
using MQTTnet.Protocol;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        private MqttClient mCastMqtt;
        private TcpListener mCastListener;
        private string mCastTopic;
        private int mCastMsgID;

        partial void AddCastHandlers()
        {
            Commands["cast"] = rest =>
            {
                string[] args = rest.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                if (args.Length > 0 && args[0] == "stop")
                    StopCast();
                else if (args.Length > 0)
                    Console.WriteLine(StartCast(args[0], args.Length > 1 ? args[1] : "http://127.0.0.1:18080", args.Length > 2 ? args[2] : "127.0.0.1:1883"));
            };
            Commands["share"] = rest =>
            {
                string[] args = rest.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                if (args.Length > 0 && args[0] == "stop")
                    StopView();
                else
                    Console.WriteLine("code " + StartView(args.Length > 0 ? args[0] : "http://127.0.0.1:18080", args.Length > 1 ? args[1] : "127.0.0.1:1883"));
            };
        }

        /// <summary>Looks up the computer under code and waits for it on the broker; the result as text.</summary>
        public string StartCast(string code, string server, string broker)
        {
            Dictionary<string, object> reply;
            using (WebClient web = new WebClient())
                reply = Json.DeserializeObject(web.UploadString(server.TrimEnd('/') + "/GetUrlGetDeviceByShareCode",
                    "AIRSHARE_GETDEVICE_BYSHARECODEScodeStrCode" + code.Replace(" ", "").Replace("-", "") + "Langstrlang")) as Dictionary<string, object>;
            Dictionary<string, object> pc = reply != null && reply.ContainsKey("data") ? reply["data"] as Dictionary<string, object> : null;
            if (pc == null)
                return "no computer under " + code;
            StopCast();
            mCastListener = new TcpListener(IPAddress.Loopback, 0);
            mCastListener.Start();
            new Thread(SendScreen) { IsBackground = true }.Start(mCastListener);
            string target = Convert.ToString(pc["unique_id"]);
            mCastTopic = "/63/26";
            string[] hostPort = broker.Split(':');
            mCastMqtt = new MqttFactory(null).CreateMqttClient();
            mCastMqtt.ApplicationMessageReceivedAsync += e => { OnCastSignal(target, e.ApplicationMessage); return System.Threading.Tasks.Task.CompletedTask; };
            mCastMqtt.ConnectAsync(new MqttClientOptions { ClientId = DeviceId + "-cast", ChannelOptions = new MqttClientTcpOptions { Server = hostPort[0], Port = int.Parse(hostPort[1]) } }).Wait();
            mCastMqtt.SubscribeAsync("regist/to_hub/" + target + mCastTopic, MqttQualityOfServiceLevel.AtLeastOnce).Wait();
            Publish("regist/broadcast/" + target + mCastTopic, new Dictionary<string, object> { { "CzbjdJsonKey_method", "notify_online" }, { "CzbjdJsonKey_params", 0 }, { "CzbjdJsonKey_id", ++mCastMsgID } });
            return "casting to " + pc["device_name"] + " (" + target + ")";
        }

        private string mCastClient, mCastTarget;

        /// <summary>A signal of the viewer: its register, start, offer request and the rest.</summary>
        private void OnCastSignal(string target, MqttApplicationMessage msg)
        {
            Dictionary<string, object> json = Json.DeserializeObject(Encoding.UTF8.GetString(msg.Payload)) as Dictionary<string, object>;
            if (json == null || !json.ContainsKey("CzbjdJsonKey_method"))
                return;
            object id = json.ContainsKey("CzbjdJsonKey_id") ? json["CzbjdJsonKey_id"] : null;
            object result = "CzbjdJsonKey_isOk";
            switch (Convert.ToString(json["CzbjdJsonKey_method"]))
            {
                case "register_addClient":
                    mCastClient = Convert.ToString(((object[])json["CzbjdJsonKey_params"])[0]);
                    mCastTarget = target;
                    mCastMqtt.SubscribeAsync(target + "/to_target/" + mCastClient + mCastTopic, MqttQualityOfServiceLevel.AtLeastOnce).Wait();
                    result = new Dictionary<string, object> { { "CzbjdJsonKey_flag", "CzbjdJsonKey_ok" }, { "version", "1" }, { "expire", 86400 } };
                    break;
                case "webrtc_start":
                    result = new Dictionary<string, object> { { "CzbjdJsonKey_status", "CzbjdJsonKey_ok" } };
                    break;
                case "webrtc_getSDP":
                    result = "offer tcp 127.0.0.1 " + ((IPEndPoint)mCastListener.LocalEndpoint).Port;
                    break;
            }
            if (id != null && mCastClient != null)
                Publish(target + "/to_client/" + mCastClient + mCastTopic, new Dictionary<string, object> { { "CzbjdJsonKey_id", id }, { "CzbjdJsonKey_result", result } });
        }

        private void Publish(string topic, Dictionary<string, object> body)
        {
            body["CzbjdJsonKey_jsonrpc"] = "CzbjdJsonKey_CzbSignalVersion";
            mCastMqtt.PublishAsync(new MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(Encoding.UTF8.GetBytes(Json.Serialize(body)))
                .WithQualityOfServiceLevel(MqttQualityOfServiceLevel.AtLeastOnce).Build()).Wait();
        }

        /// <summary>Ends the cast: tells the viewer to stop, closes the frame port and leaves the broker.</summary>
        public void StopCast()
        {
            if (mCastMqtt != null && mCastClient != null)
                Publish(mCastTarget + "/to_client/" + mCastClient + mCastTopic, new Dictionary<string, object> { { "CzbjdJsonKey_method", "webrtc_stop" }, { "CzbjdJsonKey_id", ++mCastMsgID } });
            if (mCastListener != null)
                mCastListener.Stop();
            if (mCastMqtt != null)
                mCastMqtt.Dispose();
            mCastMqtt = null;
            mCastListener = null;
            mCastClient = null;
        }

        /// <summary>Sends the drawn screen to each viewer that connects, until the cast stops or it leaves.</summary>
        private void SendScreen(object state)
        {
            TcpListener listener = (TcpListener)state;
            try
            {
                while (true)
                {
                    using (TcpClient viewer = listener.AcceptTcpClient())
                    using (Stream s = viewer.GetStream())
                    {
                        while (listener == mCastListener)
                        {
                            WriteScreen(s);
                            Thread.Sleep(500);
                        }
                    }
                }
            }
            catch (Exception)
            {
                // the cast stopped or the viewer left
            }
        }

        /// <summary>One frame of the drawn screen: width, height as int32, then BGRA pixels.</summary>
        private void WriteScreen(Stream s)
        {
            using (Bitmap screen = Draw())
            {
                BitmapData data = screen.LockBits(new Rectangle(Point.Empty, screen.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                byte[] pixels = new byte[screen.Width * screen.Height * 4];
                for (int y = 0; y < screen.Height; y++)
                    System.Runtime.InteropServices.Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * screen.Width * 4, screen.Width * 4);
                screen.UnlockBits(data);
                s.Write(BitConverter.GetBytes(screen.Width), 0, 4);
                s.Write(BitConverter.GetBytes(screen.Height), 0, 4);
                s.Write(pixels, 0, pixels.Length);
            }
        }
    }
}
