// Stand-in for the update check of the account server, an outside host that can't be had here. It
// answers GET /desktop_version_v2.yaws (MyUpdate's url_check_update, with the running version as
// app_ver_id): when update.json beside the accounts file serves a version newer than that one, the
// reply that MyUpdate reads as a new version (code 1, data with app_ver, url_download,
// url_updatelog); else code 1 without data, which MyUpdate reads as "newest".
// It also updates the signed-in account: POST /api/account?action=change_nickname (the
// url_account_service setting) renames the account of the session in the accounts file (not to another's nickname).
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Net;
using System.IO;
using System.Web.Script.Serialization;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        partial void AddUpdateRoutes()
        {
            mRoutes["/desktop_version_v2.yaws"] = (req, form) => CheckUpdate(form["app_ver_id"]);
            Func<HttpListenerRequest, NameValueCollection, string> other;
            mRoutes.TryGetValue("/api/account", out other);
            mRoutes["/api/account"] = (req, form) => form["action"] == "change_nickname" ? WithSession(form, (acct, s) => ChangeNickname(acct, form["nickname"]))
                : other == null ? null : other(req, form);
        }

        /// <summary>Renames the account in the accounts file; an empty name, or another account's, is refused.</summary>
        private string ChangeNickname(Dictionary<string, object> acct, string nickname)
        {
            if (string.IsNullOrWhiteSpace(nickname))
                return Reply(0, "empty nickname");
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                if (((object[])data["accounts"]).Cast<Dictionary<string, object>>().Any(a => a["id"] as string != acct["id"] as string && string.Equals(a["nickname"] as string, nickname.Trim(), StringComparison.OrdinalIgnoreCase)))
                    return Reply(0, "The nickname is taken by another account.");
                foreach (Dictionary<string, object> one in ((object[])data["accounts"]).Cast<Dictionary<string, object>>().Where(a => a["id"] as string == acct["id"] as string))
                    one["nickname"] = nickname.Trim();
                File.WriteAllText(mAccountsFile, Json.Serialize(data));
            }
            return Reply(1, "ok", "nickname", nickname.Trim());
        }

        /// <summary>The reply to an update check from the version whose number is given.</summary>
        public string CheckUpdate(string appVerId)
        {
            JavaScriptSerializer json = new JavaScriptSerializer();
            string file = Path.Combine(Path.GetDirectoryName(mAccountsFile), "update.json");
            int current;
            int.TryParse(appVerId, out current);
            Dictionary<string, object> reply = new Dictionary<string, object> { { "code", 1 }, { "msg", "ok" } };
            if (File.Exists(file))
            {
                Dictionary<string, object> served = (Dictionary<string, object>)json.DeserializeObject(File.ReadAllText(file));
                if (VersionNumber(served["app_ver"] as string) > current)
                    reply["data"] = served;
            }
            return json.Serialize(reply);
        }

        /// <summary>"a.b.c.d" as a*1000000 + b*10000 + c*100 + d, the number the program sends.</summary>
        private static int VersionNumber(string version)
        {
            int result = 0;
            int[] weights = { 1000000, 10000, 100, 1 };
            string[] parts = (version ?? "").Split('.');
            for (int i = 0; i < 4 && i < parts.Length; i++)
            {
                int n;
                int.TryParse(parts[i], out n);
                result += n * weights[i];
            }
            return result;
        }
    }
}
