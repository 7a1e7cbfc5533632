// Stand-in for the live-broadcast server, an outside host that can't be had here (settings url_living, its
// signalling WebSocket, and url_living_host, where viewers watch), on its own port of 127.0.0.1:
// - a WebSocket (any path) takes the presenter's JSON messages (LivingClient): "MsgPublish" opens a room for
//   the offer in "viewerSDP" (the WebRTC engine's stand-in names its TCP port there); the reply
//   "MsgPublishRes" has ErrorCode 0, the room's new RoomId and RoomPwd, an AnswerSDP, MaxTime, MaxView,
//   StartTime and SigSystemTime (ms since 1970). The server then views the offer's port and keeps the
//   last frame (width, height as int32, then BGRA pixels). The room closes with its WebSocket.
// - GET /view/?id=<RoomId>&key=<RoomPwd> (the address the program shows): the room's last frame as a PNG
//   image; 404 for an unknown room or a wrong key, 503 before the first frame.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Net.WebSockets;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Text;
using System.Threading;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>A live room: its key and the last frame of the presenter's screen.</summary>
        private sealed class LiveRoom
        {
            public string Pwd;
            public Bitmap Frame;
            public TcpClient Link;
        }

        private TcpListener mLivingListener;
        private readonly Dictionary<string, LiveRoom> mRooms = new Dictionary<string, LiveRoom>();

        /// <summary>The port of the live-broadcast server.</summary>
        public int LivingPort { get { return ((IPEndPoint)mLivingListener.LocalEndpoint).Port; } }

        partial void AddLivingRoutes(int port)
        {
            mLivingListener = new TcpListener(IPAddress.Loopback, port);
            try
            {
                mLivingListener.Start();
            }
            catch (SocketException)
            {
                // The port is taken (another copy of the stand-in): the account server still runs, its live
                // broadcasts on a free port (printed at the start).
                mLivingListener = new TcpListener(IPAddress.Loopback, 0);
                mLivingListener.Start();
            }
            new Thread(() =>
            {
                while (true)
                {
                    TcpClient client;
                    try
                    {
                        client = mLivingListener.AcceptTcpClient();
                    }
                    catch (Exception)
                    {
                        return;
                    }
                    new Thread(() => Living(client)) { IsBackground = true }.Start();
                }
            }) { IsBackground = true }.Start();
        }

        partial void CloseLiving()
        {
            mLivingListener.Stop();
            lock (mRooms)
                mRooms.Values.ToList().ForEach(r => r.Link.Close());
        }

        /// <summary>One connection: a presenter's WebSocket, or a viewer's request for a room's frame.</summary>
        private void Living(TcpClient client)
        {
            using (client)
            {
                NetworkStream stream = client.GetStream();
                string key;
                string[] request = ReadHead(stream, out key);
                if (key == null)
                {
                    Uri url = new Uri("http://127.0.0.1" + (request.Length > 1 ? request[1] : "/"));
                    NameValueCollection query = System.Web.HttpUtility.ParseQueryString(url.Query);
                    LiveRoom room;
                    lock (mRooms)
                        mRooms.TryGetValue(query["id"] ?? "", out room);
                    byte[] png = null;
                    if (room != null && room.Pwd == query["key"] && room.Frame != null)
                        using (MemoryStream ms = new MemoryStream())
                        {
                            lock (room)
                                room.Frame.Save(ms, ImageFormat.Png);
                            png = ms.ToArray();
                        }
                    string status = url.AbsolutePath != "/view/" || room == null || room.Pwd != query["key"] ? "404 Not Found" : png == null ? "503 Service Unavailable" : "200 OK";
                    byte[] answer = Encoding.ASCII.GetBytes("HTTP/1.1 " + status + "\r\nContent-Type: image/png\r\nContent-Length: " + (png ?? new byte[0]).Length + "\r\nConnection: close\r\n\r\n");
                    stream.Write(answer, 0, answer.Length);
                    if (png != null)
                        stream.Write(png, 0, png.Length);
                    return;
                }
                WebSocket ws = AcceptWebSocket(stream, key);
                List<string> opened = new List<string>();
                byte[] buffer = new byte[65536];
                try
                {
                    while (ws.State == WebSocketState.Open)
                    {
                        WebSocketReceiveResult r = ws.ReceiveAsync(new ArraySegment<byte>(buffer), CancellationToken.None).Result;
                        if (r.MessageType == WebSocketMessageType.Close)
                            break;
                        Dictionary<string, object> msg = Json.DeserializeObject(Encoding.UTF8.GetString(buffer, 0, r.Count)) as Dictionary<string, object>;
                        if (msg == null || msg["MsgType"] as string != "MsgPublish")
                            continue;
                        string id = Guid.NewGuid().ToString("N").Substring(0, 12), sdp = msg["viewerSDP"] as string ?? "";
                        int at = sdp.IndexOf("tcp 127.0.0.1 ", StringComparison.Ordinal);
                        LiveRoom room = new LiveRoom { Pwd = Guid.NewGuid().ToString("N").Substring(0, 8), Link = new TcpClient() };
                        room.Link.Connect(IPAddress.Loopback, at < 0 ? 0 : int.Parse(sdp.Substring(at + 14).Split(' ')[0]));
                        lock (mRooms)
                            mRooms[id] = room;
                        opened.Add(id);
                        new Thread(() => ViewRoom(room)) { IsBackground = true }.Start();
                        long now = (long)(DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalMilliseconds;
                        byte[] data = Encoding.UTF8.GetBytes(Json.Serialize(new Dictionary<string, object> { { "MsgType", "MsgPublishRes" }, { "ErrorCode", 0 }, { "AnswerSDP", "answer tcp 127.0.0.1" },
                            { "RoomId", id }, { "RoomPwd", room.Pwd }, { "MaxTime", 3600 }, { "MaxView", 10 }, { "StartTime", now }, { "SigSystemTime", now } }));
                        ws.SendAsync(new ArraySegment<byte>(data), WebSocketMessageType.Text, true, CancellationToken.None).Wait(5000);
                    }
                }
                catch (Exception)
                {
                }
                lock (mRooms)
                    foreach (string id in opened)
                    {
                        mRooms[id].Link.Close();
                        mRooms.Remove(id);
                    }
            }
        }

        /// <summary>Reads the presenter's frames into the room until its link ends.</summary>
        private static void ViewRoom(LiveRoom room)
        {
            try
            {
                BinaryReader reader = new BinaryReader(room.Link.GetStream());
                while (true)
                {
                    int w = reader.ReadInt32(), h = reader.ReadInt32();
                    byte[] pixels = reader.ReadBytes(w * h * 4);
                    if (pixels.Length < w * h * 4)
                        return;
                    Bitmap frame = new Bitmap(w, h, PixelFormat.Format32bppArgb);
                    BitmapData bits = frame.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
                    for (int y = 0; y < h; y++)
                        Marshal.Copy(pixels, y * w * 4, bits.Scan0 + y * bits.Stride, w * 4);
                    frame.UnlockBits(bits);
                    lock (room)
                        room.Frame = frame;
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
