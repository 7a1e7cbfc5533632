using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Web.Script.Serialization;

namespace quameVik.Android
{
    /// <summary>The request signing and the server-error check of WebHelperImpl.</summary>
    public partial class WebHelperImpl
    {
        /// <summary>The parameter header value: the parameters encrypted with the secret key, as hex.</summary>
        private static string EncryptParam(string strParams, string strKey)
        {
            byte[] key = Encoding.UTF8.GetBytes(strKey);
            return AES.EncryptToHexString(strParams, key, key);
        }

        /// <summary>The sign header value: the lower-case MD5 hex of the signed text.</summary>
        private static string ComputeSign(string strText)
        {
            using (MD5 md5 = MD5.Create())
            {
                StringBuilder builder = new StringBuilder();
                foreach (byte b in md5.ComputeHash(Encoding.UTF8.GetBytes(strText)))
                    builder.Append(b.ToString("x2"));
                return builder.ToString();
            }
        }

        /// <summary>
        /// True when the reply is a JSON object that carries a non-zero "error_code"; err then
        /// holds that code and the reply's "msg".
        /// </summary>
        private static bool IsServerDefException(MemoryStream ms, AirServerRequestErrorArgs err)
        {
            try
            {
                ms.Position = 0;
                string text = new StreamReader(ms, Encoding.UTF8).ReadToEnd();
                Dictionary<string, object> dict = new JavaScriptSerializer().DeserializeObject(text) as Dictionary<string, object>;
                object code;
                if (dict == null || !dict.TryGetValue("error_code", out code) || Convert.ToInt32(code) == 0)
                    return false;
                if (err != null)
                {
                    err.ErrCode = Convert.ToInt32(code);
                    err.ErrMsg = dict.ContainsKey("msg") ? Convert.ToString(dict["msg"]) : string.Empty;
                    err.IsError = true;
                    err.Response = text;
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
