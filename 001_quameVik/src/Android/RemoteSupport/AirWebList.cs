using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Web.Script.Serialization;

namespace quameVik.Android.RemoteSupport
{
    /// <summary>
    /// The address list a server returns for its get_url action: a JSON list of objects with a
    /// "url" member (or one such object, or a list of plain strings).
    /// </summary>
    public class AirWebList : List<object>
    {
        public static AirWebList Request(string strUrl, string strAccountID, string strMethod, bool blnPost, out string strRet, AirServerRequestError err)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(strUrl);
            request.Method = strMethod;
            request.Timeout = 30000;
            if (!string.IsNullOrEmpty(strAccountID))
                request.Headers[@"account_id"] = strAccountID;
            using (WebResponse response = request.GetResponse())
            using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                strRet = reader.ReadToEnd();

            AirWebList list = new AirWebList();
            object parsed = new JavaScriptSerializer().DeserializeObject(strRet);
            IEnumerable items = parsed is IDictionary ? new object[] { parsed } : parsed as IEnumerable;
            if (items == null || parsed is string)
            {
                if (err != null) err.Type = AirRequestErrorType.ParseError;
                return list;
            }
            foreach (object item in items)
            {
                IDictionary dict = item as IDictionary;
                string url = dict != null ? dict[@"url"] as string : item as string;
                if (url != null) list.Add(new AirWeb { Url = url });
            }
            return list;
        }
    }

}
