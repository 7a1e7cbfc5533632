/*
 * Handles share-code requests to the remote-support server. One method checks a password against a
 * share code; another fetches the device that shares under a code and fills an AirDevice from it.
 * Both send their request through the one WebHelperImpl built in the constructor and read the
 * reply as JSON whose "code" field must be 1 for success. If either request throws, a server-error
 * event with the service error text is raised and Fail is returned. The two remaining methods
 * ignore their arguments and return true.
 */
using System;
using System.Text;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// 远程互助服务器数据类.
    /// </summary>
    public class AirRemoteSupportServerData
    {
        /// <summary>
        /// 验证口令地址
        /// </summary>
        public static string UrlSharecodeVerifypwd
        {
            // Recomputed on every read, so a later change to AirGlobal.RemoteSupportServer applies
            // to the next request.
            get { return AirGlobal.FormatUrl(string.Format(NLogRef.LogMsg.FormatdUrlSharecodeVerifypwdv1d0, AirGlobal.RemoteSupportServer, NLogRef.LogMsg.UrlSharecodeVerifypwd)); }
        }

        /// <summary>
        /// 通过分享码获取设备
        /// </summary>
        public static string UrlGetDeviceByShareCode { get { return AirGlobal.FormatUrl(string.Format(AirGlobal.RemoteSupportServer, NLogRef.LogMsg.GetUrlGetDeviceByShareCode)); } }

        private static string s_AndroidPassword = NLogRef.LogMsg.S_AndroidPasswordS1d0ec613b3;
        private static string _URL_IM_GET_PASSWORD = NLogRef.LogMsg.URLIMGET_PASSWORDT3d0ec;
        private AirSocket _AirSocket;
        private WebHelperImpl _webHelper = null;

        public AirRemoteSupportServerData(AirSocket socket)
        {
            _AirSocket = socket;
            // The helper falls back to an empty JwtInfo when there is no socket or no user, and
            // GetDataImpl adds the JWT header only when its content is non-empty.
            _webHelper = new WebHelperImpl(socket != null && socket.User != null ? socket.User.Jwt.RsJwtInfo : new JwtInfo());
        }

        #region 获取android 密码

        /// <summary>
        /// 验证口令
        /// </summary>
        /// <param name="pwd">口令</param>
        /// <param name="strDeviceID">设备ID</param>
        /// <param name="strUserID">用户ID</param>
        /// <param name="strRequestID"></param>
        /// <returns></returns>
        public ExecuteResult SharecodeVerifyPwd(string strCode, string pwd, string strDeviceID, string strUserID, string strRequestID)
        {
            try
            {
                // A null or empty password sends no request and counts as Success.
                if (string.IsNullOrEmpty(pwd) == false)
                {
                    /**
                     * sharecode：口令
                     * pwdmd5：md5（口令）
                     * pwdencype:t3desh加密（md5（口令），UUID）
                     * did:DEVICE_UNIQUEID
                     * uid：USERID 
                     */
                    string md5pwd = StringUtil.Md5Encrypto(pwd);
                    // The body carries the MD5 of the password both as it is and encrypted with
                    // the global UUID as key, together with the code, the device id and the user
                    // id.
                    string strPwdEncrype = DESHWithBase64Static.Encrypt(md5pwd, Global.UUID);

                    string strUrl = UrlSharecodeVerifypwd;
                    string strData = string.Format(NLogRef.LogMsg.PasswordkEncode64StrData, strCode, md5pwd, strPwdEncrype, strDeviceID, strUserID);
                    // This overload posts with a 10-second timeout and ignores server-defined
                    // errors, though a negative err code still raises an event inside GetData.
                    System.IO.MemoryStream strReturn = this._webHelper.GetData(strUrl, 10, Encoding.UTF8.GetBytes(strData));
                    // GetData returns a stream, an empty one on failure, so the server's reply code tells.
                    JsonObject reply = new JsonObject();
                    DynamicJsonConverter.BuildJsonObject(Encoding.UTF8.GetString(strReturn.ToArray()), reply);
                    // Any code other than 1 returns Fail; the message from the server is not kept.
                    if (reply.getInt("code") == 1)
                    {
                        return ExecuteResult.Success;
                    }
                    else
                    {
                        return ExecuteResult.Fail;
                    }
                }
                return ExecuteResult.Success;
            }
            catch (Exception exp)
            {
                // The exception itself is not passed on; the event only carries a code of 0 and
                // the generic service message.
                AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
                err.ErrCode = 0;
                err.ErrMsg = AirGlobal.ErrMsgService;
                AirGlobal.AirEventHandler(null, (int)EventName.EevnetServerError, NLogRef.LogMsg.SharecodeVerifypwd, null, null, err);
                return ExecuteResult.Fail;
            }
        }

        #endregion

        #region 获取android密码（根据分享码获取设备信息）

        /// <summary>
        /// 获取android密码（根据分享码获取设备信息）
        /// </summary>
        /// <param name="strCode">服务器分享码</param>
        /// <param name="strLang">当前语言</param>
        /// <param name="strDeviceID">设备ID</param>
        /// <param name="strUserID">用户ID</param>
        /// <param name="strCountry">区域</param>
        /// <param name="dev">安卓设备</param>
        /// <returns></returns>
        public ExecuteResult GetDeviceBySharecode(string strCode, string strLang, string strDeviceID, string strUserID, string strCountry, AirDevice dev)
        {
            try
            {
                string strUrl = UrlGetDeviceByShareCode;
                // The values are joined into the form body as they are, with no encoding added
                // here.
                string strData = NLogRef.LogMsg.ApicodeCodelangStrLangD
                    + NLogRef.LogMsg.AIRSHARE_GETDEVICE_BYSHARECODEScodeStrCode + strCode
                    + NLogRef.LogMsg.Langstrlang + strLang + NLogRef.LogMsg.D1 + NLogRef.LogMsg.As1
                    + NLogRef.LogMsg.AIRSHARE_GETDEVICE_BYSHARECODEScodedevidstrDeviceIDd1 + strDeviceID
                    + NLogRef.LogMsg.DevidstrUserIDs1D1sAIR + strUserID + NLogRef.LogMsg.SRuAd1
                    + NLogRef.LogMsg.AIRSHARE_GETDEVICE_BYSHARECODEScoderegiondsdsAIRPh
                    + NLogRef.LogMsg.RegionstrCountrys1D1 + strCountry
                    + NLogRef.LogMsg.VersiondAirgetVersionD;

                // The reply names the device that shares under the code (its record as the account
                // server's device list gives it, and the session's id); dev is filled from it.
                System.IO.MemoryStream strReturn = this._webHelper.GetData(strUrl, 10, Encoding.UTF8.GetBytes(strData));
                JsonObject reply = new JsonObject();
                DynamicJsonConverter.BuildJsonObject(Encoding.UTF8.GetString(strReturn.ToArray()), reply);
                // data must be a JSON object; a missing field or a field of any other type counts
                // as failure.
                JsonObject data = reply.Get("data") as JsonObject;
                if (reply.getInt("code") != 1 || data == null)
                {
                    // Failure returns a new result holding the server's code and msg, not the
                    // shared Fail value, so callers can show what the server said.
                    return new ExecuteResult { Result = false, HasReturn = true, Code = reply.getInt("code"), Message = reply.getString("msg") };
                }
                // UpdateDevice fills dev from data first, and the two fields set next then
                // overwrite whatever it set for them.
                _AirSocket.UpdateDevice(dev, data, false);
                // When the reply has no unique_id, the device's own DeviceID is used instead.
                dev.unique_id = data.getString("unique_id") ?? dev.DeviceID;
                // The session id is taken as the server gives it, and is null when the field is
                // missing.
                dev.SessionID = data.getString("session_id");
                // The parsed data object is returned along with the result so the caller can read
                // further fields.
                return new ExecuteResult { Result = true, HasReturn = true, Code = 1, Message = reply.getString("msg"), Data = data };
            }
            catch (Exception exp)
            {
                AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
                err.ErrCode = 0;
                err.ErrMsg = AirGlobal.ErrMsgService;
                AirGlobal.AirEventHandler(null, (int)EventName.EevnetServerError, NLogRef.LogMsg.GetDeviceBySharecode, null, null, err);
                return ExecuteResult.Fail;
            }
        }

        #endregion

        /// <summary>
        /// 发送android使用日志
        /// </summary>
        /// <param name="strSessionID">会话ID</param>
        /// <param name="strAccountID">账户ID</param>
        /// <param name="strNodeUniqueID">节点ID</param>
        /// <param name="strTargetUniqueID">目标节点的ID</param>
        /// <param name="intStatus">状态</param>
        /// <param name="intInterval">间隔</param>
        /// <param name="intErrorCode">错误代码</param>
        /// <param name="strErrorMsg">错误消息</param>
        /// <param name="mode">方式</param>
        /// <param name="strShareCode">分享码</param>
        /// <param name="intGestureNum">手势数量</param>
        /// <param name="intControlNum">控制数量</param>
        /// <param name="intDeviceType">设备类型</param>
        /// <returns></returns>
        public bool SendRemoteSupportUseLog(string strSessionID,
                string strAccountID,
                string strNodeUniqueID,
                string strTargetUniqueID,
                int intStatus,
                int intInterval,
                int intErrorCode,
                string strErrorMsg, int mode, string strShareCode,
                int intGestureNum, int intControlNum, int intDeviceType)
        {
            // Reports success without sending anything.
            return true;
        }

        /// <summary>
        /// 服务器通知android端云端下载文件夹|客户端确认接收命令
        /// </summary>
        /// <param name="objData"></param>
        /// <returns></returns>
        public bool ResponseCloudDownload(object objData)
        {
            // Reports success without sending anything.
            return true;
        }
    }
}
