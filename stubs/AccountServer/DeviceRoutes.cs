// Stand-in for the account server's device routes of the phone link (an outside host that can't be
// had here), beside AccountRoutes.cs:
// - POST /api/device/unbind (account_id, utoken, did): the device is taken off the signed-in account
//   (accounts.json is written back), answered with the devices left; refused when it is not there.
// - POST /api/device/bind (account_id, utoken, did, name, model, ip, port): the phone is added to the
//   signed-in account, unless the account has its most devices already (max_devices of its record,
//   else MaxDevices): then refused with code 40301.
// - POST /api/notification/client/wake_up (did, aid): done when the device is one of account aid's
//   (the stand-in phone is always awake, so nothing more happens).
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        partial void AddDeviceRoutes()
        {
            mRoutes["/api/device/unbind"] = (req, form) => WithSession(form, (acct, s) => Unbind(acct["id"] as string, form["did"]));
            mRoutes["/api/device/bind"] = (req, form) => WithSession(form, (acct, s) => Bind(acct["id"] as string, form));
            mRoutes["/api/notification/client/wake_up"] = (req, form) =>
                Accounts().Any(a => a["id"] as string == form["aid"] && RecordsOf(a).Any(d => d["device_id"] as string == form["did"])) ? Reply(1, "ok") : Reply(0, "no such device");
        }

        private static IEnumerable<Dictionary<string, object>> RecordsOf(Dictionary<string, object> acct)
        {
            return (acct.ContainsKey("devices") ? (object[])acct["devices"] : new object[0]).Cast<Dictionary<string, object>>();
        }

        /// <summary>How many devices an account may have where its record names no max_devices.</summary>
        public int MaxDevices = 3;

        /// <summary>The code of a bind refused at the account's device limit.</summary>
        public const int DeviceLimitCode = 40301;

        private string Bind(string accountId, NameValueCollection form)
        {
            lock (mRoutes)
            {
                Dictionary<string, object> data = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(mAccountsFile));
                Dictionary<string, object> acct = ((object[])data["accounts"]).Cast<Dictionary<string, object>>().First(a => a["id"] as string == accountId);
                List<Dictionary<string, object>> devices = RecordsOf(acct).ToList();
                int max = acct.ContainsKey("max_devices") ? Convert.ToInt32(acct["max_devices"]) : MaxDevices;
                if (string.IsNullOrEmpty(form["did"]))
                    return Reply(0, "no device");
                if (!devices.Any(d => d["device_id"] as string == form["did"]))
                {
                    if (devices.Count >= max)
                        return Reply(0, "device limit", "code", DeviceLimitCode, "max_devices", max);
                    int port;
                    int.TryParse(form["port"], out port);
                    devices.Add(new Dictionary<string, object> { { "device_id", form["did"] }, { "device_name", form["name"] ?? form["did"] }, { "model", form["model"] ?? "" }, { "ip", form["ip"] ?? "" }, { "port", port } });
                    acct["devices"] = devices.ToArray();
                    File.WriteAllText(mAccountsFile, Json.Serialize(data));
                }
                return Reply(1, "ok", "devices", DevicesOf(acct));
            }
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
