// Stand-in for the account server's device routes of the phone link (an outside host that can't be
// had here), beside AccountRoutes.cs:
// - POST /api/device/unbind (account_id, utoken, did): the device is taken off the signed-in account
//   (accounts.json is written back), answered with the devices left; refused when it is not there.
// - POST /api/notification/client/wake_up (did, aid): done when the device is one of account aid's
//   (the stand-in phone is always awake, so nothing more happens).
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        partial void AddDeviceRoutes()
        {
            mRoutes["/api/device/unbind"] = (req, form) => WithSession(form, (acct, s) => Unbind(acct["id"] as string, form["did"]));
            mRoutes["/api/notification/client/wake_up"] = (req, form) =>
                Accounts().Any(a => a["id"] as string == form["aid"] && RecordsOf(a).Any(d => d["device_id"] as string == form["did"])) ? Reply(1, "ok") : Reply(0, "no such device");
        }

        private static IEnumerable<Dictionary<string, object>> RecordsOf(Dictionary<string, object> acct)
        {
            return (acct.ContainsKey("devices") ? (object[])acct["devices"] : new object[0]).Cast<Dictionary<string, object>>();
        }

        private string Unbind(string accountId, string deviceId)
        {
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                Dictionary<string, object> acct = ((object[])data["accounts"]).Cast<Dictionary<string, object>>().First(a => a["id"] as string == accountId);
                List<Dictionary<string, object>> devices = RecordsOf(acct).ToList();
                if (devices.RemoveAll(d => d["device_id"] as string == deviceId) == 0)
                    return Reply(0, "no such device");
                acct["devices"] = devices.ToArray();
                File.WriteAllText(mAccountsFile, Json.Serialize(data));
                return Reply(1, "ok", "devices", DevicesOf(acct));
            }
        }
    }
}
