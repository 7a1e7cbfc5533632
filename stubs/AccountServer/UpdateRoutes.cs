// Stand-in for the update check of the account server, an outside host that can't be had here. It
// answers GET /desktop_version_v2.yaws (MyUpdate's url_check_update, with the running version as
// app_ver_id): when update.json beside the accounts file serves a version newer than that one, the
// reply that MyUpdate reads as a new version (code 1, data with app_ver, url_download,
// url_updatelog); else code 1 without data, which MyUpdate reads as "newest".
using System.Collections.Generic;
using System.IO;
using System.Web.Script.Serialization;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        partial void AddUpdateRoutes()
        {
            mRoutes["/desktop_version_v2.yaws"] = (req, form) => CheckUpdate(form["app_ver_id"]);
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
