using System;
using System.Collections.Generic;
using System.Web.Script.Serialization;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>Reads values out of the replies of the server and the phone.</summary>
    public static class JsonGetValue
    {
        /// <summary>The value under strKey as text; empty when it is absent.</summary>
        public static string GetJsonString(JsonObject dict, string strKey)
        {
            return dict != null && dict.ContainsKey(strKey) && dict[strKey] != null ? Convert.ToString((object)dict[strKey]) : string.Empty;
        }

        /// <summary>
        /// The result of a phone reply {"code":…, "msg":…, "content":…}: success when code is 0
        /// or 1, the content as its value.
        /// </summary>
        public static ExecuteResult GetContentInExecuteResult(string strResult, AirDevice dev, bool blnLog)
        {
            ExecuteResult result = new ExecuteResult { HasReturn = !string.IsNullOrEmpty(strResult) };
            try
            {
                Dictionary<string, object> dict = new JavaScriptSerializer().DeserializeObject(strResult ?? string.Empty) as Dictionary<string, object>;
                if (dict != null)
                {
                    result.Code = dict.ContainsKey("code") ? Convert.ToInt32(dict["code"]) : 0;
                    result.Message = dict.ContainsKey("msg") ? Convert.ToString(dict["msg"]) : string.Empty;
                    result.Value = dict.ContainsKey("content") ? dict["content"] : null;
                    result.Result = result.Code == 0 || result.Code == 1;
                }
            }
            catch (Exception ex)
            {
                result.Message = ex.Message;
            }
            if (blnLog && !result.Result)
                MyLog.Log(string.Format("{0}: {1} {2}", dev != null ? dev.DeviceID : string.Empty, result.Code, result.Message), "", false);
            return result;
        }
    }
}
