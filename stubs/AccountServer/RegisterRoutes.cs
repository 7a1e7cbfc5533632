// Stand-in for the account server's registration and third-party sign-in (an outside host, and a
// sign-in service, that can't be had here), beside AccountRoutes.cs:
// - POST /auth/reg/ (the url_register setting; the form of AirHelper.Register: An_mail, An_pass,
//   An_passc, An_name): the account is added to the accounts file (a new id, its e-mail as its name,
//   An_name as its nickname), so that it can sign in. An account that exists with that password
//   answers done too (the server's "exists: done"); a missing e-mail or password, passwords that
//   differ, or an e-mail taken with another password are refused. Reply: code "1" when done, else
//   "0" and msg.
// - GET /app/account/wechat/mobile/login (the third-party page under url_official_website): waits
//   up to 20 s for a phone to scan the page's code, standing for it: the console's "scan <account>"
//   (ScanThirdParty), given before or while the page waits. Then the page is redirected to the
//   sign-in's success address with the account (an) and a new automatic sign-in token for it
//   (auto_token), as the real page does once the scan is confirmed; without a scan, a page that
//   asks for one.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Web;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>The account whose phone scanned the third-party page's code, until a page takes it.</summary>
        private string mScanned;

        partial void AddRegisterRoutes()
        {
            mRoutes["/auth/reg/"] = (req, form) => req.HttpMethod == "POST" ? Register(form["An_mail"], form["An_pass"], form["An_passc"], form["An_name"]) : null;
            mRoutes["/app/account/wechat/mobile/login"] = (req, form) => ThirdPartyPage();
        }

        private string Register(string mail, string pwd, string pwdAgain, string nickname)
        {
            mail = (mail ?? "").Trim();
            if (!mail.Contains("@") || string.IsNullOrEmpty(pwd) || pwd != pwdAgain)
                return SignUpReply("0", "enter an e-mail and the same password twice");
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                List<object> all = ((object[])data["accounts"]).ToList();
                Dictionary<string, object> found = all.Cast<Dictionary<string, object>>().FirstOrDefault(a => string.Equals(a["name"] as string, mail, StringComparison.OrdinalIgnoreCase));
                if (found != null)
                    return found["password"] as string == pwd ? SignUpReply("1", "ok") : SignUpReply("0", "account exists");
                string id = (all.Cast<Dictionary<string, object>>().Select(a => { long n; long.TryParse(a["id"] as string, out n); return n; }).DefaultIfEmpty(10000).Max() + 1).ToString();
                all.Add(new Dictionary<string, object> { { "id", id }, { "name", mail }, { "password", pwd }, { "nickname", string.IsNullOrWhiteSpace(nickname) ? mail : nickname.Trim() }, { "deviceid", "pc-" + id } });
                data["accounts"] = all.ToArray();
                File.WriteAllText(mAccountsFile, Json.Serialize(data));
            }
            return SignUpReply("1", "ok");
        }

        private static string SignUpReply(string code, string msg)
        {
            return Json.Serialize(new Dictionary<string, object> { { "result", code == "1" ? 1 : 0 }, { "code", code }, { "msg", msg } });
        }

        /// <summary>The phone of the account named scanned the third-party page's code.</summary>
        public void ScanThirdParty(string account)
        {
            lock (mRoutes)
            {
                mScanned = account;
                Monitor.PulseAll(mRoutes);
            }
        }

        private string ThirdPartyPage()
        {
            string account;
            lock (mRoutes)
            {
                DateTime until = DateTime.UtcNow.AddSeconds(20);
                while (mScanned == null && DateTime.UtcNow < until)
                    Monitor.Wait(mRoutes, Math.Max(0, (int)(until - DateTime.UtcNow).TotalMilliseconds));
                account = mScanned;
                mScanned = null;
            }
            Dictionary<string, object> acct = account == null ? null : Accounts().FirstOrDefault(a => string.Equals(a["name"] as string, account, StringComparison.OrdinalIgnoreCase));
            if (acct == null)
                return "<html><body>Scan the code with your phone to sign in.</body></html>";
            string token = NewToken();
            lock (mSessions)
                mAutoTokens[token] = acct["id"] as string;
            return "Location: https://www.cast-portal.example/authsuccess.html?an=" + HttpUtility.UrlEncode(acct["name"] as string) + "&auto_token=" + token;
        }
    }
}
