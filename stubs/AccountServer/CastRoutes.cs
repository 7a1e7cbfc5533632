// Stand-in for the cast server's share-code interface, an outside host that can't be had here: the
// share codes under which a signed-in computer receives casts.
// - POST /api/cast/sharecode (the url_share_code setting; account_id, utoken, deviceid, device_name, unique_id):
//   a new six-digit code for that computer, unused by any other; the computer's old code is dropped.
//   Reply "share_code".
// - POST /GetUrlGetDeviceByShareCode (remote_support_server; the body is the client's hidden-string tokens,
//   the code following the token that names it): the computer that receives under the code, as "data"
//   {device_id, unique_id, device_name, session_id (new for each look-up)}; result 0 for an unknown code.
//   The looking-up device's id (after the token that names it) is kept as the code's caster.
// - POST /api/cast/phone (device_id, device_name): a code for a phone that receives a computer's screen.
// - GET /api/cast/caster?code=: the id of the device that last looked the code up ("caster", empty if none).
using System;
using System.Collections.Generic;
using System.Linq;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        /// <summary>A share code and the computer that receives under it.</summary>
        private sealed class ShareCode
        {
            public string Code;
            public string AccountID;
            public string DeviceID;
            public string DeviceName;
            public string UniqueID;
            public string Caster;
        }

        private readonly List<ShareCode> mShareCodes = new List<ShareCode>();
        private readonly Random mCodeRandom = new Random();

        partial void AddCastRoutes()
        {
            mRoutes["/api/cast/sharecode"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "share_code", NewShareCode(s.AccountID, form["deviceid"], form["device_name"], form["unique_id"])));
            mRoutes["/GetUrlGetDeviceByShareCode"] = (req, form) => DeviceByShareCode(TokenValue(form[null], "AIRSHARE_GETDEVICE_BYSHARECODEScodeStrCode", "Langstrlang"),
                TokenValue(form[null], "AIRSHARE_GETDEVICE_BYSHARECODEScodedevidstrDeviceIDd1", "DevidstrUserIDs1D1sAIR"));
            mRoutes["/api/cast/phone"] = (req, form) => Reply(1, "ok", "share_code", NewShareCode("", form["device_id"], form["device_name"], form["device_id"]));
            mRoutes["/api/cast/caster"] = (req, form) =>
            {
                lock (mShareCodes)
                    return mShareCodes.Where(c => c.Code == form["code"]).Select(c => Reply(1, "ok", "caster", c.Caster ?? "")).FirstOrDefault() ?? Reply(0, "share code not found");
            };
        }

        /// <summary>The text between two tokens of a body (empty when either is missing).</summary>
        private static string TokenValue(string body, string before, string after)
        {
            int start = (body ?? "").IndexOf(before, StringComparison.Ordinal);
            int end = start < 0 ? -1 : body.IndexOf(after, start + before.Length, StringComparison.Ordinal);
            return end < 0 ? "" : body.Substring(start + before.Length, end - start - before.Length);
        }

        private string DeviceByShareCode(string code, string caster)
        {
            ShareCode found;
            lock (mShareCodes)
                found = mShareCodes.FirstOrDefault(c => c.Code == code);
            if (found == null)
                return Reply(0, "share code not found");
            found.Caster = caster;
            return Reply(1, "ok", "data", new Dictionary<string, object> { { "device_id", found.DeviceID }, { "unique_id", found.UniqueID }, { "device_name", found.DeviceName }, { "session_id", Guid.NewGuid().ToString("N") } });
        }

        private string NewShareCode(string accountID, string deviceID, string deviceName, string uniqueID)
        {
            lock (mShareCodes)
            {
                mShareCodes.RemoveAll(c => c.DeviceID == deviceID && c.AccountID == accountID);
                string code;
                do
                    code = mCodeRandom.Next(100000, 1000000).ToString();
                while (mShareCodes.Any(c => c.Code == code));
                mShareCodes.Add(new ShareCode { Code = code, AccountID = accountID, DeviceID = deviceID, DeviceName = deviceName, UniqueID = uniqueID ?? deviceID });
                return code;
            }
        }
    }
}
