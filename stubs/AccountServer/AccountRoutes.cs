// Stand-in for the account server's account interface and push channel, an outside host that can't
// be had here: the sessions a sign-in opens and the routes of a signed-in account, computed from
// accounts.json (read again on each request) and from what the program sends. A request names its
// account (account_id) and session token (utoken); an unknown or ended session is refused with code
// 40002, the code on which the program refreshes its token.
// - A sign-in from another client (deviceKey) ends the account's sessions there: each is told
//   "knockout" on its push channel, with code -1021000 (a sign-in of the same client, such as a
//   password check, leaves its session as it is).
// - The sign-in's user carries the account's device limit (TotalDevice: its max_devices, else
//   MaxDevices, as the bind route counts it).
// - POST /api/device/list (the url_update_device setting): the account's devices, each with its
//   "status": "online" when its phone answers at its LAN address and port, else "offline".
// - POST /api/friend (url_friend): action=list, the account's friends ("friends" of its record, by
//   id); action=add (fid or email: another account's name), that account becomes a friend.
// - GET /api/token/refresh (url_refresh_jwt_token; PX = the refresh token): a new session token.
// - POST /api/logout: ends the session and its automatic sign-in token.
// - POST /api/account/auto_login (an, auto_token): a sign-in with the token an earlier one gave.
// - GET /api/push/lb (url_push_lb): the push channel's address, push_ws_sub_url.
// - The push channel: a WebSocket (ws://127.0.0.1:<PushPort>/push?account_id=..&utoken=..) whose
//   messages are JSON with a "type": the device list when it opens ("device_list"), a device's new
//   state when its phone starts or stops answering ("device_state", checked every few seconds),
//   "device_changed" when the account's list changed, "notice" and "knockout"; it answers {"type":"heartbeat"} in kind. The console's "notice
//   <account> <title>|<body>" sends a notice to the account's open channels.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Net.WebSockets;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Web.Script.Serialization;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>A signed-in client of an account, and its open push channel.</summary>
        private sealed class Session
        {
            public string AccountID;
            public string DeviceKey;
            public string UToken;
            public string RefreshToken;
            public string AutoToken;
            public DateTime Expires;
            public WebSocket Push;
            public Dictionary<string, string> States = new Dictionary<string, string>();
        }

        /// <summary>How long a session token holds, in seconds.</summary>
        public int TokenSeconds = 3600;

        /// <summary>The port of the push channel.</summary>
        public int PushPort { get { return ((IPEndPoint)mPushListener.LocalEndpoint).Port; } }

        private readonly List<Session> mSessions = new List<Session>();
        /// <summary>The automatic sign-in tokens given out, to the id of their account.</summary>
        private readonly Dictionary<string, string> mAutoTokens = new Dictionary<string, string>();
        private readonly TcpListener mPushListener = new TcpListener(IPAddress.Loopback, 0);
        private static readonly JavaScriptSerializer Json = new JavaScriptSerializer();

        partial void AddAccountRoutes()
        {
            mRoutes["/api/device/list"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "devices", DevicesOf(acct)));
            mRoutes["/api/logout"] = (req, form) => WithSession(form, (acct, s) => { EndSession(s, null); return Reply(1, "ok"); });
            mRoutes["/api/account/auto_login"] = (req, form) => req.HttpMethod == "POST" ? AutoLogin(form["an"], form["auto_token"], form["deviceKey"]) : null;
            mRoutes["/api/friend"] = (req, form) => WithSession(form, (acct, s) => form["action"] == "add" ? AddFriend(acct, form["fid"], form["email"]) : Reply(1, "ok", "friends", FriendsOf(acct)));
            mRoutes["/api/token/refresh"] = (req, form) => RefreshToken(form["account_id"], form["PX"]);
            mRoutes["/api/push/lb"] = (req, form) => Reply(1, "ok", "push_ws_sub_url", "ws://127.0.0.1:" + PushPort + "/push");
            mPushListener.Start();
            new Thread(ServePush) { IsBackground = true }.Start();
            new Thread(WatchDevices) { IsBackground = true }.Start();
        }

        partial void AddSession(Dictionary<string, object> user, string deviceKey)
        {
            Session s = new Session { AccountID = user["id"] as string, DeviceKey = deviceKey, UToken = NewToken(), RefreshToken = NewToken(), AutoToken = NewToken(), Expires = DateTime.UtcNow.AddSeconds(TokenSeconds) };
            List<Session> earlier;
            lock (mSessions)
            {
                earlier = mSessions.Where(x => x.AccountID == s.AccountID && x.DeviceKey != deviceKey).ToList();
                mSessions.Add(s);
                mAutoTokens[s.AutoToken] = s.AccountID;
            }
            foreach (Session old in earlier)
                EndSession(old, new Dictionary<string, object> { { "type", "knockout" }, { "code", -1021000 }, { "msg", "signed in elsewhere" } });
            user["utoken"] = s.UToken;
            user["utoken_expired"] = TokenSeconds;
            user["urefresh_token"] = s.RefreshToken;
            user["urefresh_token_expired"] = 30 * 24 * 3600;
            user["auto_token"] = s.AutoToken;
            user["devices"] = DevicesOf(user);
            user["TotalDevice"] = user.ContainsKey("max_devices") ? user["max_devices"] : MaxDevices;
        }

        /// <summary>Ends a session; its push channel is told the message first (when given), then closed.</summary>
        private void EndSession(Session s, Dictionary<string, object> message)
        {
            lock (mSessions)
            {
                mSessions.Remove(s);
                if (message == null)
                    mAutoTokens.Remove(s.AutoToken);
            }
            if (s.Push == null)
                return;
            if (message != null)
                Send(s, message);
            try
            {
                s.Push.CloseOutputAsync(WebSocketCloseStatus.NormalClosure, "", CancellationToken.None).Wait(2000);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// The reply to an automatic sign-in: like a sign-in, when the token was given to the
        /// account named and not yet used or signed out; each token serves once.
        /// </summary>
        private string AutoLogin(string account, string token, string deviceKey)
        {
            Dictionary<string, object> acct = Accounts().FirstOrDefault(a => string.Equals(a["name"] as string, account, StringComparison.OrdinalIgnoreCase));
            string id;
            lock (mSessions)
            {
                if (acct == null || token == null || !mAutoTokens.TryGetValue(token, out id) || id != acct["id"] as string)
                    return Reply(0, "automatic sign-in refused");
                mAutoTokens.Remove(token);
            }
            Dictionary<string, object> user = acct.Where(kv => kv.Key != "password").ToDictionary(kv => kv.Key, kv => kv.Value);
            AddSession(user, deviceKey);
            return Reply(1, "ok", "user", user);
        }

        /// <summary>
        /// A new session token for the session whose refresh token (the program's hidden parameter
        /// name PX) and account are given: data is the token record as JSON text.
        /// </summary>
        private string RefreshToken(string accountID, string refreshToken)
        {
            Session s;
            lock (mSessions)
            {
                s = mSessions.FirstOrDefault(x => x.AccountID == accountID && x.RefreshToken == refreshToken);
                if (s == null)
                    return Reply(0, "refresh refused");
                s.UToken = NewToken();
                s.Expires = DateTime.UtcNow.AddSeconds(TokenSeconds);
            }
            return Reply(1, "ok", "data", Json.Serialize(new Dictionary<string, object> { { "utoken", s.UToken }, { "utoken_expired", TokenSeconds }, { "urefresh_token", s.RefreshToken }, { "urefresh_token_expired", 30 * 24 * 3600 } }));
        }

        /// <summary>The account's friends (the ids of its "friends"), each as its id, e-mail and nickname.</summary>
        private List<Dictionary<string, object>> FriendsOf(Dictionary<string, object> acct)
        {
            object[] ids = acct.ContainsKey("friends") ? (object[])acct["friends"] : new object[0];
            return Accounts().Where(a => ids.Contains(a["id"])).Select(FriendRecord).ToList();
        }

        private static Dictionary<string, object> FriendRecord(Dictionary<string, object> a)
        {
            return new Dictionary<string, object> { { "accountID", a["id"] }, { "email", a["name"] }, { "nickname", a.ContainsKey("nickname") ? a["nickname"] : a["name"] } };
        }

        /// <summary>Makes the account whose name is fid (else email) a friend of acct, in the accounts file.</summary>
        private string AddFriend(Dictionary<string, object> acct, string fid, string email)
        {
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                List<Dictionary<string, object>> all = ((object[])data["accounts"]).Cast<Dictionary<string, object>>().ToList();
                Dictionary<string, object> friend = all.FirstOrDefault(a => string.Equals(a["name"] as string, fid, StringComparison.OrdinalIgnoreCase) || string.Equals(a["name"] as string, email, StringComparison.OrdinalIgnoreCase));
                if (friend == null || friend["id"] as string == acct["id"] as string)
                    return Reply(0, "no such account");
                Dictionary<string, object> mine = all.First(a => a["id"] as string == acct["id"] as string);
                List<object> ids = (mine.ContainsKey("friends") ? (object[])mine["friends"] : new object[0]).ToList();
                if (!ids.Contains(friend["id"]))
                    ids.Add(friend["id"]);
                mine["friends"] = ids.ToArray();
                File.WriteAllText(mAccountsFile, Json.Serialize(data));
                return Reply(1, "ok", "friend", FriendRecord(friend));
            }
        }

        partial void ClosePush()
        {
            mPushListener.Stop();
            lock (mSessions)
                mSessions.ForEach(s => s.Push?.Abort());
        }

        /// <summary>Sends a notice to the open push channels of the account named.</summary>
        public int Notice(string account, string title, string body)
        {
            Dictionary<string, object> acct = Accounts().FirstOrDefault(a => string.Equals(a["name"] as string, account, StringComparison.OrdinalIgnoreCase));
            List<Session> open;
            lock (mSessions)
                open = mSessions.Where(s => acct != null && s.AccountID == acct["id"] as string && s.Push != null).ToList();
            Dictionary<string, object> notice = new Dictionary<string, object> { { "type", "notice" }, { "id", NewToken() }, { "title", title }, { "body", body }, { "date", DateTime.UtcNow.ToString("s") } };
            open.ForEach(s => Send(s, notice));
            return open.Count;
        }

        private static string NewToken()
        {
            return Guid.NewGuid().ToString("N");
        }

        /// <summary>The accounts of the accounts file.</summary>
        private List<Dictionary<string, object>> Accounts()
        {
            Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
            return ((object[])data["accounts"]).Cast<Dictionary<string, object>>().ToList();
        }

        private Session FindSession(string accountID, string utoken)
        {
            lock (mSessions)
                return mSessions.FirstOrDefault(x => x.UToken == utoken && x.AccountID == accountID && x.Expires > DateTime.UtcNow);
        }

        /// <summary>The answer of route for the account and live session the form names; else the refusal.</summary>
        private string WithSession(NameValueCollection form, Func<Dictionary<string, object>, Session, string> route)
        {
            Session s = FindSession(form["account_id"], form["utoken"]);
            Dictionary<string, object> acct = s == null ? null : Accounts().FirstOrDefault(a => a["id"] as string == s.AccountID);
            return acct == null ? Reply(0, "token expired", "code", 40002) : route(acct, s);
        }

        /// <summary>A reply with its result (1 = done), message and the given name/value pairs.</summary>
        private static string Reply(int result, string msg, params object[] nameValues)
        {
            Dictionary<string, object> reply = new Dictionary<string, object> { { "result", result }, { "code", result }, { "msg", msg } };
            for (int i = 0; i + 1 < nameValues.Length; i += 2)
                reply[(string)nameValues[i]] = nameValues[i + 1];
            return Json.Serialize(reply);
        }

        /// <summary>The account's devices, each with its state: online when its phone answers.</summary>
        private static List<Dictionary<string, object>> DevicesOf(Dictionary<string, object> acct)
        {
            object[] devices = acct.ContainsKey("devices") ? (object[])acct["devices"] : new object[0];
            return devices.Cast<Dictionary<string, object>>().Select(d =>
            {
                Dictionary<string, object> dev = new Dictionary<string, object>(d);
                dev["status"] = Answers(d["ip"] as string, Convert.ToInt32(d["port"])) ? "online" : "offline";
                return dev;
            }).ToList();
        }

        private static bool Answers(string host, int port)
        {
            try
            {
                using (TcpClient c = new TcpClient())
                    return c.ConnectAsync(host, port).Wait(500) && c.Connected;
            }
            catch (Exception)
            {
                return false;
            }
        }

        #region push channel

        private void ServePush()
        {
            while (true)
            {
                TcpClient client;
                try
                {
                    client = mPushListener.AcceptTcpClient();
                }
                catch (Exception)
                {
                    return;
                }
                new Thread(() => Push(client)) { IsBackground = true }.Start();
            }
        }

        /// <summary>One push channel: the upgrade, the device list, then heartbeats answered until it closes.</summary>
        private void Push(TcpClient client)
        {
            using (client)
            {
                NetworkStream stream = client.GetStream();
                string key;
                string[] request = ReadHead(stream, out key);
                NameValueCollection query = System.Web.HttpUtility.ParseQueryString(request.Length > 1 && request[1].Contains('?') ? request[1].Substring(request[1].IndexOf('?')) : "");
                Session s = FindSession(query["account_id"], query["utoken"]);
                if (key == null || s == null)
                {
                    byte[] refused = Encoding.ASCII.GetBytes("HTTP/1.1 401 Unauthorized\r\nContent-Length: 0\r\n\r\n");
                    stream.Write(refused, 0, refused.Length);
                    return;
                }
                WebSocket ws = AcceptWebSocket(stream, key);
                Dictionary<string, object> acct = Accounts().FirstOrDefault(a => a["id"] as string == s.AccountID);
                List<Dictionary<string, object>> devices = DevicesOf(acct);
                lock (s)
                {
                    s.Push = ws;
                    devices.ForEach(d => s.States[(string)d["device_id"]] = (string)d["status"]);
                }
                Send(s, new Dictionary<string, object> { { "type", "device_list" }, { "devices", devices } });
                byte[] buffer = new byte[8192];
                try
                {
                    while (ws.State == WebSocketState.Open)
                    {
                        WebSocketReceiveResult r = ws.ReceiveAsync(new ArraySegment<byte>(buffer), CancellationToken.None).Result;
                        if (r.MessageType == WebSocketMessageType.Close)
                            break;
                        if (Encoding.UTF8.GetString(buffer, 0, r.Count).Contains("\"heartbeat\""))
                            Send(s, new Dictionary<string, object> { { "type", "heartbeat" } });
                    }
                }
                catch (Exception)
                {
                }
                lock (s)
                    if (s.Push == ws)
                        s.Push = null;
            }
        }

        /// <summary>An HTTP request's head: its request line's parts, and the WebSocket key (null when none is asked).</summary>
        private static string[] ReadHead(NetworkStream stream, out string key)
        {
            StringBuilder head = new StringBuilder();
            int b;
            while (!head.ToString().EndsWith("\r\n\r\n") && (b = stream.ReadByte()) >= 0)
                head.Append((char)b);
            string[] lines = head.ToString().Split(new[] { "\r\n" }, StringSplitOptions.RemoveEmptyEntries);
            key = lines.Where(l => l.StartsWith("Sec-WebSocket-Key:", StringComparison.OrdinalIgnoreCase)).Select(l => l.Substring(18).Trim()).FirstOrDefault();
            return lines.Length > 0 ? lines[0].Split(' ') : new string[0];
        }

        /// <summary>Answers a WebSocket upgrade under its key and opens the server's end.</summary>
        private static WebSocket AcceptWebSocket(NetworkStream stream, string key)
        {
            string accept = Convert.ToBase64String(SHA1.Create().ComputeHash(Encoding.ASCII.GetBytes(key + "258EAFA5-E914-47DA-95CA-C5AB0DC85B11")));
            byte[] reply = Encoding.ASCII.GetBytes("HTTP/1.1 101 Switching Protocols\r\nUpgrade: websocket\r\nConnection: Upgrade\r\nSec-WebSocket-Accept: " + accept + "\r\n\r\n");
            stream.Write(reply, 0, reply.Length);
            return WebSocketProtocol.CreateFromStream(stream, true, null, TimeSpan.FromSeconds(30));
        }

        private static void Send(Session s, Dictionary<string, object> message)
        {
            byte[] data = Encoding.UTF8.GetBytes(Json.Serialize(message));
            lock (s)
            {
                try
                {
                    s.Push?.SendAsync(new ArraySegment<byte>(data), WebSocketMessageType.Text, true, CancellationToken.None).Wait(5000);
                }
                catch (Exception)
                {
                }
            }
        }

        /// <summary>Every few seconds, tells each open channel of the devices whose phone started or stopped answering.</summary>
        private void WatchDevices()
        {
            while (true)
            {
                Thread.Sleep(3000);
                List<Session> open;
                lock (mSessions)
                    open = mSessions.Where(x => x.Push != null).ToList();
                foreach (Session s in open)
                {
                    Dictionary<string, object> acct = Accounts().FirstOrDefault(a => a["id"] as string == s.AccountID);
                    List<Dictionary<string, object>> devices = acct == null ? new List<Dictionary<string, object>>() : DevicesOf(acct);
                    if (!s.States.Keys.OrderBy(k => k).SequenceEqual(devices.Select(d => (string)d["device_id"]).OrderBy(k => k)))
                    {
                        s.States = devices.ToDictionary(d => (string)d["device_id"], d => (string)d["status"]);
                        Send(s, new Dictionary<string, object> { { "type", "device_changed" } });
                        continue;
                    }
                    foreach (Dictionary<string, object> d in devices.Where(d => s.States[(string)d["device_id"]] != (string)d["status"]))
                    {
                        s.States[(string)d["device_id"]] = (string)d["status"];
                        Send(s, new Dictionary<string, object> { { "type", "device_state" }, { "device_id", d["device_id"] }, { "status", d["status"] } });
                    }
                }
            }
        }

        #endregion
    }
}
