// The stand-in phone receiving a computer's screen by the phone's own share code (the viewing end of
// the program's "share this PC's screen", frmPCSource). Console: "share [account server] [broker]"
// prints the code; "share stop" ends it.
// - Code: POST /api/cast/phone to the account server's stand-in; it then asks /api/cast/caster until
//   a computer has looked the code up, and takes that computer's id.
// - Signalling: the viewing end of MqttRTCClient's JSON-RPC under that id (device type 63, feature
//   26): registers (register_addClient, with its own hex id), asks webrtc_start and webrtc_getSDP,
//   answers the sharing end's requests with ok.
// - Media: connects to the TCP port the offer names (stubs/libWebRTC) and keeps the frames it reads
//   (ViewedFrame, ViewedFrames); "share" prints the size of the first.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using MQTTnet;
using MQTTnet.Client;
using MQTTnet.Protocol;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        private MqttClient mViewMqtt;
        private volatile string mViewCode;
        private string mViewTopic;
        private readonly Dictionary<int, string> mViewAsked = new Dictionary<int, string>();

        /// <summary>The last frame of the computer's screen, and how many arrived.</summary>
        public Bitmap ViewedFrame;
        public int ViewedFrames;

        /// <summary>Asks the account server for a code and waits on a thread for a computer to share with it; the code.</summary>
        public string StartView(string server, string broker)
        {
            StopView();
            Dictionary<string, object> reply;
            using (WebClient web = new WebClient())
            {
                web.Headers[HttpRequestHeader.ContentType] = "application/x-www-form-urlencoded";
                reply = Json.DeserializeObject(web.UploadString(server.TrimEnd('/') + "/api/cast/phone", "device_id=" + Uri.EscapeDataString(DeviceId) + "&device_name=" + Uri.EscapeDataString(DeviceId))) as Dictionary<string, object>;
            }
            string code = Convert.ToString(reply["share_code"]);
            mViewCode = code;
            new Thread(() => WaitCaster(code, server, broker)) { IsBackground = true }.Start();
            return code;
        }

        public void StopView()
        {
            mViewCode = null;
            lock (mViewAsked)
                mViewAsked.Clear();
            if (mViewMqtt != null)
                mViewMqtt.Dispose();
            mViewMqtt = null;
        }

        private void WaitCaster(string code, string server, string broker)
        {
            string caster = "";
            using (WebClient web = new WebClient())
                while (mViewCode == code && caster == "")
                {
                    Thread.Sleep(300);
                    Dictionary<string, object> reply = Json.DeserializeObject(web.DownloadString(server.TrimEnd('/') + "/api/cast/caster?code=" + code)) as Dictionary<string, object>;
                    caster = reply != null && reply.ContainsKey("caster") ? Convert.ToString(reply["caster"]) : "";
                }
            if (mViewCode != code)
                return;
            string client;
            using (MD5 md5 = MD5.Create())
                client = BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(DeviceId))).Replace("-", "").ToLowerInvariant();
            mViewTopic = caster + "/to_target/" + client + "/63/26";
            string[] hostPort = broker.Split(':');
            mViewMqtt = new MqttFactory(null).CreateMqttClient();
            mViewMqtt.ApplicationMessageReceivedAsync += e => { OnViewSignal(e.ApplicationMessage); return System.Threading.Tasks.Task.CompletedTask; };
            mViewMqtt.ConnectAsync(new MqttClientOptions { ClientId = DeviceId + "-view", ChannelOptions = new MqttClientTcpOptions { Server = hostPort[0], Port = int.Parse(hostPort[1]) } }).Wait();
            mViewMqtt.SubscribeAsync(caster + "/to_client/" + client + "/63/26", MqttQualityOfServiceLevel.AtLeastOnce).Wait();
            while (mViewCode == code && !mViewAsked.ContainsValue("webrtc_start"))
            {
                Ask("regist/to_hub/" + caster + "/63/26", "register_addClient", new object[] { client });
                Thread.Sleep(1000);
            }
        }

        private void Ask(string topic, string method, object para)
        {
            int id;
            lock (mViewAsked)
                mViewAsked[id = mViewAsked.Count + 1] = method;
            Dictionary<string, object> body = new Dictionary<string, object> { { "CzbjdJsonKey_method", method }, { "CzbjdJsonKey_id", id }, { "CzbjdJsonKey_jsonrpc", "CzbjdJsonKey_CzbSignalVersion" } };
            if (para != null)
                body["CzbjdJsonKey_params"] = para;
            mViewMqtt.PublishAsync(new MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(Encoding.UTF8.GetBytes(Json.Serialize(body))).WithQualityOfServiceLevel(MqttQualityOfServiceLevel.AtLeastOnce).Build());
        }

        /// <summary>The sharing end's answers move the viewer on; its requests are answered ok (an offer is taken).</summary>
        private void OnViewSignal(MqttApplicationMessage msg)
        {
            Dictionary<string, object> json = Json.DeserializeObject(Encoding.UTF8.GetString(msg.Payload)) as Dictionary<string, object>;
            if (json == null || !json.ContainsKey("CzbjdJsonKey_id"))
                return;
            int id = Convert.ToInt32(json["CzbjdJsonKey_id"]);
            if (json.ContainsKey("CzbjdJsonKey_method"))
            {
                object[] para = json.ContainsKey("CzbjdJsonKey_params") ? json["CzbjdJsonKey_params"] as object[] : null;
                if (Convert.ToString(json["CzbjdJsonKey_method"]) == "webrtc_setRemoteSDP" && para != null && para.Length > 0)
                    Watch(Convert.ToString(para[0]));
                mViewMqtt.PublishAsync(new MqttApplicationMessageBuilder().WithTopic(mViewTopic).WithPayload(Encoding.UTF8.GetBytes(Json.Serialize(new Dictionary<string, object> { { "CzbjdJsonKey_id", id }, { "CzbjdJsonKey_result", "CzbjdJsonKey_isOk" }, { "CzbjdJsonKey_jsonrpc", "CzbjdJsonKey_CzbSignalVersion" } }))).Build());
                return;
            }
            string asked;
            lock (mViewAsked)
                if (!mViewAsked.TryGetValue(id, out asked))
                    return;
            if (asked == "register_addClient" && !mViewAsked.ContainsValue("webrtc_start"))
                Ask(mViewTopic, "webrtc_start", new object[] { 1, Guid.NewGuid().ToString("N") });
            else if (asked == "webrtc_start")
                Ask(mViewTopic, "webrtc_getSDP", null);
            else if (asked == "webrtc_getSDP")
            {
                Watch(Convert.ToString(json["CzbjdJsonKey_result"]));
                Ask(mViewTopic, "webrtc_setRemoteSDP", new object[] { "answer tcp 127.0.0.1" });
            }
        }

        private int mWatching;

        /// <summary>Reads the frames of the port an offer names, once per cast.</summary>
        private void Watch(string offer)
        {
            int at = offer.IndexOf("tcp 127.0.0.1 ", StringComparison.Ordinal);
            if (at < 0 || Interlocked.Exchange(ref mWatching, 1) == 1)
                return;
            int port = int.Parse(offer.Substring(at + 14).Trim());
            new Thread(() =>
            {
                try
                {
                    using (TcpClient tcp = new TcpClient("127.0.0.1", port))
                    using (BinaryReader r = new BinaryReader(tcp.GetStream()))
                        while (mViewCode != null)
                        {
                            int w = r.ReadInt32(), h = r.ReadInt32();
                            byte[] pixels = r.ReadBytes(w * h * 4);
                            Bitmap frame = new Bitmap(w, h, PixelFormat.Format32bppArgb);
                            BitmapData data = frame.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
                            for (int y = 0; y < h; y++)
                                System.Runtime.InteropServices.Marshal.Copy(pixels, y * w * 4, data.Scan0 + y * data.Stride, w * 4);
                            frame.UnlockBits(data);
                            ViewedFrame = frame;
                            if (++ViewedFrames == 1)
                                Console.WriteLine("screen of the computer: " + w + "x" + h);
                        }
                }
                catch (Exception)
                {
                    // the sharing stopped
                }
                Interlocked.Exchange(ref mWatching, 0);
            }) { IsBackground = true }.Start();
        }
    }
}
