// Stand-in for the account server's sign-in interface, an outside host that can't be had here. It
// answers POST /api/login (the form of AirHelper.GetLoginReq): when the form's account (an) and
// password (ap) match an account of the accounts file, the reply that AirSignIn.Convert reads, with
// the account's fields as its user (and a session's tokens, see AccountRoutes.cs); else the error
// reply (result 0, msg). Other routes are added by
// the partial files beside this one, each to the route table in its own Add*Routes.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Web;
using System.Web.Script.Serialization;

namespace AccountServer
{
    public sealed partial class AccountListener : IDisposable
    {
        private readonly HttpListener mListener = new HttpListener();
        private readonly string mAccountsFile;
        /// <summary>Path → the reply to a request's form (query and body); a null reply answers 404, "Location: url" redirects.</summary>
        private readonly Dictionary<string, Func<HttpListenerRequest, NameValueCollection, string>> mRoutes =
            new Dictionary<string, Func<HttpListenerRequest, NameValueCollection, string>>();

        partial void AddAccountRoutes();
        partial void AddSession(Dictionary<string, object> user, string deviceKey);
        partial void AddUpdateRoutes();
        partial void AddCastRoutes();
        partial void AddDeviceRoutes();
        partial void AddMembershipRoutes();
        partial void AddRegisterRoutes();
        partial void AddVerifyRoutes();
        partial void ClosePush();
        partial void AddLivingRoutes(int port);
        partial void CloseLiving();

        public AccountListener(int port, string accountsFile, int livingPort = 0)
        {
            mListener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            mAccountsFile = accountsFile;
            mRoutes["/api/login"] = (req, form) => req.HttpMethod == "POST" ? Login(form["an"], form["ap"], form["deviceKey"]) : null;
            AddAccountRoutes();
            AddUpdateRoutes();
            AddCastRoutes();
            AddDeviceRoutes();
            AddMembershipRoutes();
            AddLivingRoutes(livingPort);
            AddRegisterRoutes();
            AddVerifyRoutes();
        }

        public void Start()
        {
            mListener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public void Dispose()
        {
            mListener.Close();
            ClosePush();
            CloseLiving();
        }

        private void Serve()
        {
            while (true)
            {
                HttpListenerContext ctx;
                try
                {
                    ctx = mListener.GetContext();
                }
                catch (Exception)
                {
                    return;
                }
                ThreadPool.QueueUserWorkItem(_ => Answer(ctx));
            }
        }

        private void Answer(HttpListenerContext ctx)
        {
            using (HttpListenerResponse res = ctx.Response)
            {
                Func<HttpListenerRequest, NameValueCollection, string> route;
                NameValueCollection form = HttpUtility.ParseQueryString(ctx.Request.Url.Query);
                using (StreamReader sr = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    form.Add(HttpUtility.ParseQueryString(sr.ReadToEnd()));
                string answer = mRoutes.TryGetValue(ctx.Request.Url.AbsolutePath, out route) ? route(ctx.Request, form) : null;
                if (answer == null)
                {
                    res.StatusCode = 404;
                    return;
                }
                if (answer.StartsWith("Location: "))
                {
                    res.Redirect(answer.Substring(10));
                    return;
                }
                byte[] reply = Encoding.UTF8.GetBytes(answer);
                res.ContentType = "application/json; charset=utf-8";
                try
                {
                    res.OutputStream.Write(reply, 0, reply.Length);
                }
                catch (IOException)
                {
                    // the client went away while its answer was made (a page closed while it waited)
                }
            }
        }

        /// <summary>The reply to a sign-in with this account and password, from the client deviceKey.</summary>
        public string Login(string account, string password, string deviceKey = null)
        {
            JavaScriptSerializer json = new JavaScriptSerializer();
            Dictionary<string, object> data = (Dictionary<string, object>)json.DeserializeObject(File.ReadAllText(mAccountsFile));
            foreach (Dictionary<string, object> acct in (object[])data["accounts"])
            {
                if (string.Equals(acct["name"] as string, account, StringComparison.OrdinalIgnoreCase) && acct["password"] as string == password)
                {
                    Dictionary<string, object> user = acct.Where(kv => kv.Key != "password").ToDictionary(kv => kv.Key, kv => kv.Value);
                    AddSession(user, deviceKey);
                    return json.Serialize(new Dictionary<string, object> { { "result", 1 }, { "code", "1" }, { "msg", "ok" }, { "user", user } });
                }
            }
            return json.Serialize(new Dictionary<string, object> { { "result", 0 }, { "code", "-1" }, { "msg", "wrong account or password" } });
        }
    }
}
