// Stand-in for the account server's account interface, an outside host that can't be had here: the
// sessions a sign-in opens and the routes of a signed-in account, computed from accounts.json (read
// again on each request) and from what the program sends. A request names its account (account_id)
// and session token (utoken); an unknown or stale token is refused with code 40002, the code on
// which the program refreshes its token.
// - POST /api/device/list (the url_update_device setting): the account's devices, each with its
//   "status": "online" when its phone answers at its LAN address and port, else "offline".
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Web.Script.Serialization;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>A signed-in client of an account.</summary>
        private sealed class Session
        {
            public string AccountID;
            public string UToken;
            public string RefreshToken;
            public DateTime Expires;
        }

        /// <summary>How long a session token holds, in seconds.</summary>
        public int TokenSeconds = 3600;

        private readonly List<Session> mSessions = new List<Session>();
        private static readonly JavaScriptSerializer Json = new JavaScriptSerializer();

        partial void AddAccountRoutes()
        {
            mRoutes["/api/device/list"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "devices", DevicesOf(acct)));
        }

        partial void AddSession(Dictionary<string, object> user)
        {
            Session s = new Session { AccountID = user["id"] as string, UToken = NewToken(), RefreshToken = NewToken(), Expires = DateTime.UtcNow.AddSeconds(TokenSeconds) };
            lock (mSessions)
                mSessions.Add(s);
            user["utoken"] = s.UToken;
            user["utoken_expired"] = TokenSeconds;
            user["urefresh_token"] = s.RefreshToken;
            user["urefresh_token_expired"] = 30 * 24 * 3600;
            user["devices"] = DevicesOf(user);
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

        /// <summary>The answer of route for the account and live session the form names; else the refusal.</summary>
        private string WithSession(NameValueCollection form, Func<Dictionary<string, object>, Session, string> route)
        {
            Session s;
            lock (mSessions)
                s = mSessions.FirstOrDefault(x => x.UToken == form["utoken"] && x.AccountID == form["account_id"] && x.Expires > DateTime.UtcNow);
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
    }
}
