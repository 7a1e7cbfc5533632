// Stand-in for the phone, an outside device that can't be had here: the device side of the program's
// link, on 127.0.0.1. Its content is a folder named at its start: storage/ (the phone's files) and
// plain JSON files (device.json, and the threads, contacts, call log and notifications that the
// feature files read and write).
//
// The protocol, one listener per port (the LAN port the program dials, 8090, and the relay port,
// the bb_port setting; a connection on the relay port must name this phone with di=<device id>):
// - WebSocket: GET /index?di=..&islan=..&lan7bb=.. with the subprotocol quameVikWebsocketServer.
//   Each text message is a request: JSON keyed by its "$type" (else "cmd"), e.g.
//   {"$type":"OpenWebsocket","islan":1,"digestKeyLen":24}; a plain text is its own key: the data
//   heartbeat "h". A handler's reply (if any) goes back on the socket; "ok" only acknowledges.
//   Events the phone pushes go to every open WebSocket as JSON with a "type" (see Push).
// - HTTP: the GetDataFromPhone family, GET or POST <path>?<query> (form body), keyed by the path
//   without its trailing slash, e.g. /sdctl/comm/ping; the reply is JSON text or bytes; 404 when no
//   handler or the handler answers null.
// - TCP JSON lines: a connection whose first byte is '{' sends one JSON object a line (the
//   AirSocket client's Write), keyed like a WebSocket message (else "code"); a reply is one line.
// Adding to it: a feature file holds `partial class PhoneServer` and fills one of the partial methods
// below, adding to Handlers (key → Func<PhoneRequest, object>) and Commands (console word →
// Action<string rest of line>). State: Load/Save of the folder's JSON files, StorageRoot.
// Console: "push <json>" pushes an event to the program; "help" lists the commands.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Web;
using System.Web.Script.Serialization;

namespace Phone
{
    /// <summary>One request to the phone, from any of its three channels.</summary>
    public sealed class PhoneRequest
    {
        /// <summary>"http", "ws" or "tcp".</summary>
        public string Channel;
        /// <summary>The handler key: the HTTP path, or the message's type.</summary>
        public string Key;
        public string Method;
        /// <summary>Query and form fields (HTTP), or the URL fields of the WebSocket.</summary>
        public NameValueCollection Form = new NameValueCollection();
        public string Body;
        public byte[] BodyBytes;
        /// <summary>The message as JSON (WebSocket, TCP, or an HTTP body that is JSON); null otherwise.</summary>
        public Dictionary<string, object> Json;
        /// <summary>A form field, else a JSON member, as text.</summary>
        public string this[string name]
        {
            get
            {
                object v;
                if (Form[name] != null) return Form[name];
                return Json != null && Json.TryGetValue(name, out v) && v != null ? Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture) : null;
            }
        }
    }

    public sealed partial class PhoneServer : IDisposable
    {
        public const string SubProtocol = "quameVikWebsocketServer";
        public static readonly JavaScriptSerializer Json = new JavaScriptSerializer { MaxJsonLength = int.MaxValue };

        public readonly Dictionary<string, Func<PhoneRequest, object>> Handlers = new Dictionary<string, Func<PhoneRequest, object>>(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, Action<string>> Commands = new Dictionary<string, Action<string>>(StringComparer.OrdinalIgnoreCase);
        public readonly string Folder;
        public readonly string DeviceId;
        public readonly int LanPort;
        public readonly int RelayPort;
        private readonly List<TcpListener> mListeners = new List<TcpListener>();
        private readonly List<Stream> mSockets = new List<Stream>();

        partial void AddFileHandlers();
        partial void AddMessageHandlers();
        partial void AddMirrorHandlers();
        partial void AddCastHandlers();
        partial void AddAirPlayHandlers();

        /// <summary>A phone with the content of folder, on lanPort and relayPort of 127.0.0.1 (one listener when equal; 0 picks a free port).</summary>
        public PhoneServer(string folder, int lanPort, int relayPort)
        {
            Folder = Path.GetFullPath(folder);
            Directory.CreateDirectory(StorageRoot);
            Dictionary<string, object> device = Load("device.json") as Dictionary<string, object>;
            DeviceId = device != null && device.ContainsKey("id") ? Convert.ToString(device["id"]) : "phone-1";
            LanPort = Listen(lanPort);
            RelayPort = relayPort == lanPort && lanPort != 0 ? LanPort : Listen(relayPort);
            AddLinkHandlers();
            AddFileHandlers();
            AddMessageHandlers();
            AddMirrorHandlers();
            AddCastHandlers();
            AddAirPlayHandlers();
        }

        /// <summary>The phone's files.</summary>
        public string StorageRoot { get { return Path.Combine(Folder, "storage"); } }

        public event Action<string> Logged;

        public void Log(string text)
        {
            string line = DateTime.Now.ToString("HH:mm:ss") + " phone: " + text;
            Console.WriteLine(line);
            Logged?.Invoke(line);
        }

        #region state
        /// <summary>A JSON file of the folder, parsed (dictionaries, object arrays); null when absent.</summary>
        public object Load(string name)
        {
            string path = Path.Combine(Folder, name);
            lock (Folder)
                return File.Exists(path) ? Json.DeserializeObject(File.ReadAllText(path)) : null;
        }

        public void Save(string name, object value)
        {
            lock (Folder)
                File.WriteAllText(Path.Combine(Folder, name), Json.Serialize(value));
        }
        #endregion

        #region listening
        private int Listen(int port)
        {
            TcpListener listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            mListeners.Add(listener);
            int actual = ((IPEndPoint)listener.LocalEndpoint).Port;
            new Thread(() => Accept(listener, actual)) { IsBackground = true }.Start();
            return actual;
        }

        private void Accept(TcpListener listener, int port)
        {
            while (true)
            {
                TcpClient client;
                try { client = listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                new Thread(() => Serve(client, port)) { IsBackground = true }.Start();
            }
        }

        public void Dispose()
        {
            foreach (TcpListener l in mListeners) l.Stop();
            lock (mSockets)
            {
                foreach (Stream s in mSockets) s.Close();
                mSockets.Clear();
            }
        }

        private void Serve(TcpClient client, int port)
        {
            using (client)
            {
                NetworkStream stream = client.GetStream();
                try
                {
                    int first = stream.ReadByte();
                    if (first == '{')
                        ServeLines(stream, "{");
                    else if (first > 0)
                        ServeHttp(stream, (char)first + ReadHead(stream), port != LanPort);
                }
                catch (IOException) { }
                catch (ObjectDisposedException) { }
            }
        }

        private static string ReadHead(Stream stream)
        {
            List<byte> head = new List<byte>();
            int b;
            while ((b = stream.ReadByte()) >= 0)
            {
                head.Add((byte)b);
                int n = head.Count;
                if (n >= 4 && head[n - 4] == '\r' && head[n - 3] == '\n' && head[n - 2] == '\r' && head[n - 1] == '\n') break;
            }
            return Encoding.UTF8.GetString(head.ToArray());
        }
        #endregion

        #region requests
        /// <summary>Runs the handler of the request's key; null when there is none or it answers null.</summary>
        public object Handle(PhoneRequest req)
        {
            Func<PhoneRequest, object> handler;
            string key = req.Key ?? string.Empty;
            if (!Handlers.TryGetValue(key, out handler) && !Handlers.TryGetValue(key.TrimEnd('/'), out handler))
            {
                Log(req.Channel + " " + key + ": no handler");
                return null;
            }
            try
            {
                return handler(req);
            }
            catch (Exception ex)
            {
                Log(req.Channel + " " + key + ": " + ex.Message);
                return new Dictionary<string, object> { { "result", 0 }, { "msg", ex.Message } };
            }
        }

        private static string ReplyText(object reply)
        {
            return reply == null ? null : reply as string ?? Json.Serialize(reply);
        }

        /// <summary>A message of the WebSocket or a TCP line, as a request.</summary>
        private PhoneRequest MessageRequest(string channel, string text, NameValueCollection form)
        {
            PhoneRequest req = new PhoneRequest { Channel = channel, Body = text, Key = text };
            if (form != null) req.Form.Add(form);
            if (text.TrimStart().StartsWith("{"))
            {
                req.Json = Json.DeserializeObject(text) as Dictionary<string, object>;
                req.Key = req["$type"] ?? req["cmd"] ?? req["code"];
            }
            return req;
        }

        private void ServeLines(Stream stream, string start)
        {
            StreamReader reader = new StreamReader(stream, Encoding.UTF8);
            string line = start + reader.ReadLine();
            Log("tcp client connected");
            while (line != null)
            {
                if (line.Trim().Length > 0)
                {
                    string reply = ReplyText(Handle(MessageRequest("tcp", line, null)));
                    if (reply != null)
                    {
                        byte[] bytes = Encoding.UTF8.GetBytes(reply + "\n");
                        stream.Write(bytes, 0, bytes.Length);
                    }
                }
                line = reader.ReadLine();
            }
        }

        private void ServeHttp(Stream stream, string head, bool relay)
        {
            string[] lines = head.Split(new[] { "\r\n" }, StringSplitOptions.None);
            string[] first = lines[0].Split(' ');
            Dictionary<string, string> headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string l in lines.Skip(1))
            {
                int colon = l.IndexOf(':');
                if (colon > 0) headers[l.Substring(0, colon).Trim()] = l.Substring(colon + 1).Trim();
            }
            string target = first.Length > 1 ? first[1] : "/";
            int q = target.IndexOf('?');
            PhoneRequest req = new PhoneRequest { Channel = "http", Method = first[0], Key = q < 0 ? target : target.Substring(0, q) };
            req.Form.Add(HttpUtility.ParseQueryString(q < 0 ? string.Empty : target.Substring(q + 1)));
            if (relay && req.Form["di"] != DeviceId)
            {
                Log("relay: no phone " + req.Form["di"]);
                WriteHttp(stream, 404, "text/plain", Encoding.UTF8.GetBytes("no such device"));
                return;
            }
            string upgrade;
            if (headers.TryGetValue("Upgrade", out upgrade) && upgrade.Equals("websocket", StringComparison.OrdinalIgnoreCase))
            {
                ServeWebSocket(stream, req, headers, relay);
                return;
            }
            string length;
            req.BodyBytes = new byte[headers.TryGetValue("Content-Length", out length) ? int.Parse(length) : 0];
            for (int read = 0, n; read < req.BodyBytes.Length; read += n)
                if ((n = stream.Read(req.BodyBytes, read, req.BodyBytes.Length - read)) <= 0) break;
            req.Body = Encoding.UTF8.GetString(req.BodyBytes);
            if (req.Body.TrimStart().StartsWith("{"))
                req.Json = Json.DeserializeObject(req.Body) as Dictionary<string, object>;
            else if (req.Body.Length > 0 && !(headers.ContainsKey("Content-Type") && headers["Content-Type"].StartsWith("multipart")))
                req.Form.Add(HttpUtility.ParseQueryString(req.Body));
            Log((relay ? "relay " : "lan ") + req.Method + " " + target);
            object reply = Handle(req);
            byte[] bytes = reply as byte[];
            if (reply == null)
                WriteHttp(stream, 404, "text/plain", Encoding.UTF8.GetBytes("not found"));
            else if (bytes != null)
                WriteHttp(stream, 200, "application/octet-stream", bytes);
            else
                WriteHttp(stream, 200, "application/json; charset=utf-8", Encoding.UTF8.GetBytes(ReplyText(reply)));
        }

        private static void WriteHttp(Stream stream, int status, string type, byte[] body)
        {
            byte[] head = Encoding.ASCII.GetBytes("HTTP/1.1 " + status + " " + (status == 200 ? "OK" : "Not Found") + "\r\nContent-Type: " + type +
                "\r\nContent-Length: " + body.Length + "\r\nConnection: close\r\n\r\n");
            stream.Write(head, 0, head.Length);
            stream.Write(body, 0, body.Length);
            stream.Flush();
        }
        #endregion

        #region WebSocket (RFC 6455)
        private void ServeWebSocket(Stream stream, PhoneRequest open, Dictionary<string, string> headers, bool relay)
        {
            string protocols, key;
            headers.TryGetValue("Sec-WebSocket-Protocol", out protocols);
            headers.TryGetValue("Sec-WebSocket-Key", out key);
            if (open.Key != "/index" || key == null || protocols == null || !protocols.Split(',').Any(p => p.Trim() == SubProtocol))
            {
                Log("websocket refused: " + open.Key + " protocol " + protocols);
                WriteHttp(stream, 404, "text/plain", Encoding.UTF8.GetBytes("not found"));
                return;
            }
            string accept;
            using (SHA1 sha = SHA1.Create())
                accept = Convert.ToBase64String(sha.ComputeHash(Encoding.ASCII.GetBytes(key + "258EAFA5-E914-47DA-95CA-C5AB0DC85B11")));
            byte[] reply = Encoding.ASCII.GetBytes("HTTP/1.1 101 Switching Protocols\r\nUpgrade: websocket\r\nConnection: Upgrade\r\nSec-WebSocket-Accept: " +
                accept + "\r\nSec-WebSocket-Protocol: " + SubProtocol + "\r\n\r\n");
            stream.Write(reply, 0, reply.Length);
            lock (mSockets) mSockets.Add(stream);
            Log("connected over " + (relay ? "the relay" : "the LAN") + ": device " + open.Form["di"]);
            try
            {
                string text;
                while ((text = ReadMessage(stream)) != null)
                {
                    string answer = ReplyText(Handle(MessageRequest("ws", text, open.Form)));
                    if (answer != null) SendFrame(stream, 1, Encoding.UTF8.GetBytes(answer));
                }
            }
            finally
            {
                lock (mSockets) mSockets.Remove(stream);
                Log("disconnected: device " + open.Form["di"]);
            }
        }

        /// <summary>The next text or binary message, answering pings; null once the peer closes.</summary>
        private static string ReadMessage(Stream stream)
        {
            MemoryStream message = new MemoryStream();
            while (true)
            {
                byte[] h = ReadExactly(stream, 2);
                if (h == null) return null;
                int opcode = h[0] & 0x0F;
                long length = h[1] & 0x7F;
                if (length == 126) length = (ReadExactly(stream, 2) ?? new byte[2]).Aggregate(0L, (a, b) => a * 256 + b);
                else if (length == 127) length = (ReadExactly(stream, 8) ?? new byte[8]).Aggregate(0L, (a, b) => a * 256 + b);
                byte[] mask = (h[1] & 0x80) != 0 ? ReadExactly(stream, 4) : null;
                byte[] data = ReadExactly(stream, (int)length);
                if (data == null) return null;
                if (mask != null)
                    for (int i = 0; i < data.Length; i++) data[i] ^= mask[i % 4];
                if (opcode == 8)
                {
                    SendFrame(stream, 8, new byte[0]);
                    return null;
                }
                if (opcode == 9) { SendFrame(stream, 10, data); continue; }
                if (opcode == 10) continue;
                message.Write(data, 0, data.Length);
                if ((h[0] & 0x80) != 0) return Encoding.UTF8.GetString(message.ToArray());
            }
        }

        private static byte[] ReadExactly(Stream stream, int count)
        {
            byte[] buffer = new byte[count];
            for (int read = 0, n; read < count; read += n)
                if ((n = stream.Read(buffer, read, count - read)) <= 0) return null;
            return buffer;
        }

        private static void SendFrame(Stream stream, int opcode, byte[] data)
        {
            MemoryStream frame = new MemoryStream();
            frame.WriteByte((byte)(0x80 | opcode));
            if (data.Length < 126)
                frame.WriteByte((byte)data.Length);
            else if (data.Length <= ushort.MaxValue)
            {
                frame.WriteByte(126);
                frame.WriteByte((byte)(data.Length >> 8));
                frame.WriteByte((byte)data.Length);
            }
            else
            {
                frame.WriteByte(127);
                for (int shift = 56; shift >= 0; shift -= 8) frame.WriteByte((byte)((long)data.Length >> shift));
            }
            frame.Write(data, 0, data.Length);
            lock (stream)
                stream.Write(frame.ToArray(), 0, (int)frame.Length);
        }

        /// <summary>Sends an event (JSON text, or an object made JSON) to every open WebSocket; how many got it.</summary>
        public int Push(object message)
        {
            byte[] data = Encoding.UTF8.GetBytes(ReplyText(message));
            List<Stream> sockets;
            lock (mSockets) sockets = mSockets.ToList();
            foreach (Stream s in sockets)
            {
                try { SendFrame(s, 1, data); }
                catch (IOException) { }
            }
            Log("pushed to " + sockets.Count + ": " + Encoding.UTF8.GetString(data));
            return sockets.Count;
        }

        /// <summary>Open WebSockets (the program's links to this phone).</summary>
        public int LinkCount
        {
            get { lock (mSockets) return mSockets.Count; }
        }
        #endregion

        /// <summary>The link's own requests: the open, the heartbeat, the ping of the data requests; and the push command.</summary>
        private void AddLinkHandlers()
        {
            Handlers["OpenWebsocket"] = req => "ok";
            Handlers["h"] = req => "ok";
            Handlers["hello"] = req =>
            {
                Log("hello from " + req["pc"] + " (account " + req["account"] + ")");
                return "ok";
            };
            Handlers["/sdctl/comm/ping"] = req => new Dictionary<string, object> { { "result", 1 }, { "device_id", DeviceId } };
            // A system property (what adb's getprop reads), from device.json.
            Handlers["/sdctl/comm/getprop"] = req =>
            {
                Dictionary<string, string> names = new Dictionary<string, string> { { "ro.serialno", "id" }, { "ro.product.model", "model" }, { "ro.product.manufacturer", "manufacturer" }, { "ro.build.version.release", "os_version" } };
                Dictionary<string, object> device = Load("device.json") as Dictionary<string, object> ?? new Dictionary<string, object>();
                string name = req["name"] ?? string.Empty;
                object value;
                return device.TryGetValue(names.ContainsKey(name) ? names[name] : name, out value) ? Convert.ToString(value) : string.Empty;
            };
            Commands["push"] = rest => Push(rest);
        }

        public void RunCommand(string line)
        {
            string[] parts = line.Trim().Split(new[] { ' ' }, 2);
            Action<string> command;
            if (Commands.TryGetValue(parts[0], out command))
                command(parts.Length > 1 ? parts[1] : string.Empty);
            else if (parts[0].Length > 0)
                Console.WriteLine("commands: " + string.Join(", ", Commands.Keys.OrderBy(k => k)) + ", quit");
        }

        /// <summary>Phone.exe [folder] [lan port] [relay port]: folder defaults to sample/ beside it, ports to 8090.</summary>
        private static void Main(string[] args)
        {
            string folder = args.Length > 0 ? args[0] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample");
            int lan = args.Length > 1 ? int.Parse(args[1]) : 8090;
            using (PhoneServer phone = new PhoneServer(folder, lan, args.Length > 2 ? int.Parse(args[2]) : lan))
            {
                phone.Log("device " + phone.DeviceId + " on 127.0.0.1:" + phone.LanPort + " (relay port " + phone.RelayPort + "), content " + phone.Folder);
                string line;
                while ((line = Console.ReadLine()) != null && line.Trim() != "quit")
                    phone.RunCommand(line);
                if (line == null) Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
