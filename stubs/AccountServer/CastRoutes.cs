// Stand-in for the cast server's share-code interface, an outside host that can't be had here: the
// share codes under which a signed-in computer receives casts.
// - POST /api/cast/sharecode (the url_share_code setting; account_id, utoken, deviceid, device_name):
//   a new six-digit code for that computer, unused by any other; the computer's old code is dropped.
//   Reply "share_code".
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
        }

        private readonly List<ShareCode> mShareCodes = new List<ShareCode>();
        private readonly Random mCodeRandom = new Random();

        partial void AddCastRoutes()
        {
            mRoutes["/api/cast/sharecode"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "share_code", NewShareCode(s.AccountID, form["deviceid"], form["device_name"])));
        }

        private string NewShareCode(string accountID, string deviceID, string deviceName)
        {
            lock (mShareCodes)
            {
                mShareCodes.RemoveAll(c => c.DeviceID == deviceID && c.AccountID == accountID);
                string code;
                do
                    code = mCodeRandom.Next(100000, 1000000).ToString();
                while (mShareCodes.Any(c => c.Code == code));
                mShareCodes.Add(new ShareCode { Code = code, AccountID = accountID, DeviceID = deviceID, DeviceName = deviceName });
                return code;
            }
        }
    }
}
