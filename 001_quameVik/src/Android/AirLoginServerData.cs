/*
 * Holds the login-side call that signs the current user in to the remote-support server.
 * ThreadLoginRemoteSupport builds a helper from the first cloud JWT, posts an empty body with the
 * user id added to the URL, and turns the reply text into Success or Fail. The socket passed to
 * the constructor is only stored.
 */
using System;

namespace quameVik.Android
{
    /// <summary>
    /// 登录和出席类
    /// </summary>
    public class AirLoginServerData
    {
        /// <summary>
        /// 通过分享码获取设备
        /// </summary>
        public static string UrlGetDeviceByShareCode { get { return AirGlobal.FormatUrl(string.Format(AirGlobal.MarketServer, NLogRef.LogMsg.GetUrlGetDeviceByShareCode)); } }
        private static string _URL_IM_GET_PASSWORD = NLogRef.LogMsg.URLIMGET_PASSWORDT3d0ec;
        private AirSocket _AirSocket;
        private WebHelperImpl _webHelper = null;
        private WebHelperImpl _remoteSupportWebHelper = null;

        public AirLoginServerData(AirSocket socket)
        {
            _AirSocket = socket;
        }

        public ExecuteResult ThreadLoginRemoteSupport(JwtSet jwt, out AirServerRequestErrorArgs err)
        {
            // A new helper is made on every call and replaces the earlier one in the field.
            this._remoteSupportWebHelper = new WebHelperImpl(jwt.JwtInfoOfCloud0);
            string url = AirGlobal.FormatUrl(string.Format(AirGlobal.RemoteSupportServer, NLogRef.LogMsg.ThreadLoginRemoteSupport) + NLogRef.LogMsg.UserId + Global.CurrentUserInfo.UserID);
            err = new AirServerRequestErrorArgs();
            // PostData returns null when the body is empty, and that case fails here without
            // touching err.
            string stream = this._remoteSupportWebHelper.PostData(url, 5, new byte[0], err, true);
            if (stream == null)
            {
                return ExecuteResult.Fail;
            }
            // The first marker is checked first, so a body that holds both markers gets the first
            // message.
            if (stream.Contains(NLogRef.LogMsg.TagSTR))
            {
                err.ErrCode = -1;
                err.ErrMsg = LangMgr.GetStr(0xc02f);
                return ExecuteResult.Fail;
            }
            if (stream.Contains(NLogRef.LogMsg.ErrorSTR))
            {
                err.ErrCode = -1;
                err.ErrMsg = LangMgr.GetStr(0xc14c);
                return ExecuteResult.Fail;
            }
            return ExecuteResult.Success;
        }
    }
}
