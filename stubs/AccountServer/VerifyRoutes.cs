// Stand-in for the account server's e-mail verification (an outside host that can't be had here),
// beside AccountRoutes.cs:
// - The sign-in's user (POST /api/login, /api/account/auto_login) carries MailVerify: false where
//   the account's record says "MailVerify": false, else true; CanSkipMailVerify (0/1) as its record
//   names it.
// - POST /api/account/mail/resend (account_id, utoken): issues a new code for the signed-in account
//   and "mails" it: the link that verifies the address is written to the console and kept in
//   Mailbox under the account's name; refused when the address is verified already.
// - GET /api/account/mail/verify (account_id, code), the mail's link: with the code last issued to
//   that account, its record becomes "MailVerify": true in the accounts file (each code serves once).
// - POST /api/account/mail/state (account_id, utoken): MailVerify of the signed-in account.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>The last verification mail (its link) sent to each account, by account name.</summary>
        public readonly Dictionary<string, string> Mailbox = new Dictionary<string, string>();
        /// <summary>The verification code last issued to each account, by account id.</summary>
        private readonly Dictionary<string, string> mMailCodes = new Dictionary<string, string>();

        partial void AddVerifyRoutes()
        {
            foreach (string path in new[] { "/api/login", "/api/account/auto_login" })
            {
                Func<HttpListenerRequest, NameValueCollection, string> signIn = mRoutes[path];
                mRoutes[path] = (req, form) => WithMailVerify(signIn(req, form));
            }
            mRoutes["/api/account/mail/resend"] = (req, form) => WithSession(form, (acct, s) => ResendMail(acct));
            mRoutes["/api/account/mail/verify"] = (req, form) => VerifyMail(form["account_id"], form["code"]);
            mRoutes["/api/account/mail/state"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "MailVerify", MailVerified(acct)));
        }

        private static bool MailVerified(Dictionary<string, object> acct)
        {
            return !acct.ContainsKey("MailVerify") || Convert.ToBoolean(acct["MailVerify"]);
        }

        /// <summary>A sign-in reply whose user (when there is one) says whether its address is verified.</summary>
        private static string WithMailVerify(string reply)
        {
            Dictionary<string, object> answer = reply == null ? null : (Dictionary<string, object>)Json.DeserializeObject(reply);
            Dictionary<string, object> user = answer != null && answer.ContainsKey("user") ? answer["user"] as Dictionary<string, object> : null;
            if (user == null)
                return reply;
            user["MailVerify"] = MailVerified(user);
            return Json.Serialize(answer);
        }

        private string ResendMail(Dictionary<string, object> acct)
        {
            if (MailVerified(acct))
                return Reply(0, "the address is verified already");
            string code = NewToken();
            string link = mListener.Prefixes.First() + "api/account/mail/verify?account_id=" + acct["id"] + "&code=" + code;
            lock (mMailCodes)
            {
                mMailCodes[acct["id"] as string] = code;
                Mailbox[acct["name"] as string] = link;
            }
            Console.WriteLine("mail to " + acct["name"] + ": open " + link + " to verify the address");
            return Reply(1, "ok");
        }

        private string VerifyMail(string accountId, string code)
        {
            lock (mMailCodes)
            {
                string issued;
                if (accountId == null || code == null || !mMailCodes.TryGetValue(accountId, out issued) || issued != code)
                    return Reply(0, "wrong or used code");
                mMailCodes.Remove(accountId);
            }
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                foreach (Dictionary<string, object> acct in ((object[])data["accounts"]).Cast<Dictionary<string, object>>().Where(a => a["id"] as string == accountId))
                    acct["MailVerify"] = true;
                File.WriteAllText(mAccountsFile, Json.Serialize(data));
            }
            return Reply(1, "the address is verified");
        }
    }
}
