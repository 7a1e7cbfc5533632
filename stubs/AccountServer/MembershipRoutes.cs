// Stand-in for the account server's membership and billing routes (an outside billing service that
// can't be had here), beside AccountRoutes.cs. Nothing is ever sold or granted: every account is
// unpaid, whatever its record holds.
// - POST /api/account/userinfo (url_get_userinfo; account_id, utoken): the signed-in account's
//   membership as its "user": unpaid (account_type "0", VipType 0, no VIPEndTime, purchased_function
//   0) with its device limit (TotalDevice: max_devices of its record, else MaxDevices).
// - POST /api/account/free_receive (url_freereceive; account_id, utoken): getting a membership, the
//   purchase path: always refused as not paid.
using System.Collections.Generic;

namespace AccountServer
{
    public sealed partial class AccountListener
    {
        partial void AddMembershipRoutes()
        {
            mRoutes["/api/account/userinfo"] = (req, form) => WithSession(form, (acct, s) => Reply(1, "ok", "user", new Dictionary<string, object>
            {
                { "id", acct["id"] }, { "account_type", "0" }, { "VipType", 0 }, { "VIPEndTime", 0 }, { "purchased_function", 0 },
                { "TotalDevice", acct.ContainsKey("max_devices") ? acct["max_devices"] : MaxDevices },
            }));
            mRoutes["/api/account/free_receive"] = (req, form) => WithSession(form, (acct, s) => Reply(0, "not paid"));
        }
    }
}
