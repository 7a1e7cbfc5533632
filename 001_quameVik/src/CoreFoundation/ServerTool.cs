using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Web;

namespace quameVik.CoreFoundation
{
    public delegate void ServerLogHandler(string log, string logFileName);

    /// <summary>
    /// Requests to the program's servers: builds the URL from its parameters, posts the body
    /// (as JSON, DES-protected unless the version is v0 or no key is given), reads the reply and
    /// decodes its "data" the same way.
    /// </summary>
    public static class ServerTool
    {
        /// <summary>Gets each request's log line.</summary>
        public static event ServerLogHandler LogCallback;

        /// <summary>The URL with the parameters appended as a query (values URL-encoded).</summary>
        public static string CreateUrl(string url, Dictionary<object, object> pairs)
        {
            if (pairs == null || pairs.Count == 0)
                return url;
            StringBuilder sb = new StringBuilder(url ?? string.Empty);
            bool first = url == null || !url.Contains("?");
            foreach (KeyValuePair<object, object> pair in pairs)
            {
                sb.Append(first ? "?" : "&");
                first = false;
                sb.Append(HttpUtility.UrlEncode(Convert.ToString(pair.Key))).Append('=').Append(HttpUtility.UrlEncode(Convert.ToString(pair.Value)));
            }
            return sb.ToString();
        }

        private static bool Protected(byte[] arrKey, DesVersion desVersion)
        {
            return arrKey != null && arrKey.Length > 0 && desVersion != DesVersion.v0;
        }

        /// <summary>The reply's text; "" when the request fails (the reason goes to strLog).</summary>
        public static string GetDataString(string url, ref string strLog, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2,
            Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string result = string.Empty;
            string fullUrl = CreateUrl(url, dictUrlExt);
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(fullUrl);
                request.Timeout = intSecond * 1000;
                request.ReadWriteTimeout = intSecond * 1000;
                if (!string.IsNullOrEmpty(userAgent))
                    request.UserAgent = userAgent;
                if (dictHeader != null)
                {
                    foreach (KeyValuePair<object, object> header in dictHeader)
                        request.Headers[Convert.ToString(header.Key)] = Convert.ToString(header.Value);
                }
                if (objPost != null || dictPostExt != null)
                {
                    string body = PostBody(objPost, dictPostExt);
                    if (Protected(arrKey, desVersion))
                        body = Common.ToHexString(Common.EncryptDES(Encoding.UTF8.GetBytes(body), arrKey, arrKey, CipherMode.ECB, PaddingMode.PKCS7));
                    byte[] data = Encoding.UTF8.GetBytes(body);
                    request.Method = "POST";
                    request.ContentType = string.IsNullOrEmpty(contentType) ? "application/json" : contentType;
                    request.ContentLength = data.Length;
                    using (Stream rs = request.GetRequestStream())
                        rs.Write(data, 0, data.Length);
                }
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                {
                    result = reader.ReadToEnd();
                }
                if (!string.IsNullOrEmpty(replaceContent))
                    result = result.Replace(replaceContent, string.Empty);
                strLog = string.Format("{0} -> {1}", fullUrl, result);
            }
            catch (Exception ex)
            {
                strLog = string.Format("{0} -> {1}", fullUrl, ex.Message);
                result = string.Empty;
            }
            ServerLogHandler handler = LogCallback;
            if (handler != null)
                handler(strLog, string.Empty);
            return result;
        }

        public static string GetDataString(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2,
            Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string strLog = string.Empty;
            return GetDataString(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }

        private static string PostBody(object objPost, Dictionary<object, object> dictPostExt)
        {
            string text = objPost as string;
            if (text != null && dictPostExt == null)
                return text;
            Dictionary<object, object> merged = new Dictionary<object, object>();
            IDictionary dict = objPost as IDictionary;
            if (dict != null)
            {
                foreach (DictionaryEntry entry in dict)
                    merged[entry.Key] = entry.Value;
            }
            else if (objPost != null)
            {
                Dictionary<object, object> fields = MyJson.SerializeToDictionary(objPost);
                if (fields != null)
                {
                    foreach (KeyValuePair<object, object> pair in fields)
                        merged[pair.Key] = pair.Value;
                }
            }
            if (dictPostExt != null)
            {
                foreach (KeyValuePair<object, object> pair in dictPostExt)
                    merged[pair.Key] = pair.Value;
            }
            return MyJson.SerializeToJsonString(merged);
        }

        /// <summary>The reply with its "data" member decrypted and parsed, when the version protects it and a key is given.</summary>
        public static JsonObject GetDecodeData(JsonObject jo, byte[] arrKey, DesVersion desVersion)
        {
            if (jo == null || !Protected(arrKey, desVersion))
                return jo;
            JsonString data = jo.Get("data") as JsonString;
            if (data == null || string.IsNullOrEmpty(data.Value))
                return jo;
            try
            {
                string plain = Encoding.UTF8.GetString(Common.DecryptDES(Common.FromHexString(data.Value), arrKey, arrKey, CipherMode.ECB, PaddingMode.PKCS7));
                JsonContainer parsed = JsonParser.ParseJson(plain);
                jo.set("data", parsed ?? (JsonContainer)new JsonString(plain));
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "ServerTool.GetDecodeData");
            }
            return jo;
        }

        /// <summary>The reply as T (its "data" decoded first); default(T) when the request fails or the reply does not fit.</summary>
        public static T GetDataByType<T>(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2,
            Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            string strLog = string.Empty;
            string str = GetDataString(url, ref strLog, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
            JsonObject jo = JsonParser.ParseString(str);
            if (jo == null)
                return default(T);
            return MyJson.DeserializeFromObject<T>(GetDecodeData(jo, arrKey, desVersion));
        }

        public static ServerArgs<T> GetDataFromServer<T>(string url, object objPost = null, int intSecond = 30, byte[] arrKey = null, DesVersion desVersion = DesVersion.v2,
            Dictionary<object, object> dictPostExt = null, Dictionary<object, object> dictUrlExt = null, string userAgent = "", string contentType = "", string replaceContent = "", Dictionary<object, object> dictHeader = null)
        {
            return GetDataByType<ServerArgs<T>>(url, objPost, intSecond, arrKey, desVersion, dictPostExt, dictUrlExt, userAgent, contentType, replaceContent, dictHeader);
        }
    }
}
