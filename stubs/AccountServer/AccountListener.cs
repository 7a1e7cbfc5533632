// Stand-in for the account server's sign-in interface, an outside host that can't be had here. It
// answers POST /api/login (the form of AirHelper.GetLoginReq): when the form's account (an) and
// password (ap) match an account of the accounts file, the reply that AirSignIn.Convert reads, with
// the account's fields as its user; else the error reply (result 0, msg).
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
    public sealed class AccountListener : IDisposable
    {
        private readonly HttpListener mListener = new HttpListener();
        private readonly string mAccountsFile;

        public AccountListener(int port, string accountsFile)
        {
            mListener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            mAccountsFile = accountsFile;
        }

        public void Start()
        {
            mListener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public void Dispose()
        {
            mListener.Close();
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
                if (ctx.Request.HttpMethod != "POST" || ctx.Request.Url.AbsolutePath != "/api/login")
                {
                    res.StatusCode = 404;
                    return;
                }
                NameValueCollection form;
                using (StreamReader sr = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    form = HttpUtility.ParseQueryString(sr.ReadToEnd());
                byte[] reply = Encoding.UTF8.GetBytes(Login(form["an"], form["ap"]));
                res.ContentType = "application/json; charset=utf-8";
                res.OutputStream.Write(reply, 0, reply.Length);
            }
        }

        /// <summary>The reply to a sign-in with this account and password.</summary>
        public string Login(string account, string password)
        {
            JavaScriptSerializer json = new JavaScriptSerializer();
            Dictionary<string, object> data = (Dictionary<string, object>)json.DeserializeObject(File.ReadAllText(mAccountsFile));
            foreach (Dictionary<string, object> acct in (object[])data["accounts"])
            {
                if (string.Equals(acct["name"] as string, account, StringComparison.OrdinalIgnoreCase) && acct["password"] as string == password)
                {
                    Dictionary<string, object> user = acct.Where(kv => kv.Key != "password").ToDictionary(kv => kv.Key, kv => kv.Value);
                    return json.Serialize(new Dictionary<string, object> { { "result", 1 }, { "code", "1" }, { "msg", "ok" }, { "user", user } });
                }
            }
            return json.Serialize(new Dictionary<string, object> { { "result", 0 }, { "code", "-1" }, { "msg", "wrong account or password" } });
        }
    }
}
