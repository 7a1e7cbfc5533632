using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Web.Script.Serialization;

namespace quameVik.Android.RemoteSupport
{
    /// <summary>One address handed out by a server's get_url action.</summary>
    public class AirWeb
    {
        public string Url;
    }

    public enum AirRequestErrorType
    {
        None,
        ParseError,
        WebExceptionAndFromSN,
        SystemExceptionAndFromSN,
    }

    /// <summary>What went wrong in a request made for an account.</summary>
    public class AirServerRequestError
    {
        public string AccountID;
        public AirRequestErrorType Type;
        public Exception Exception;

        public AirServerRequestError(string strAccountID)
        {
            AccountID = strAccountID;
        }
    }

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

    /// <summary>What the local service of this PC supports.</summary>
    public static class AirServerBizDaemon
    {
        /// <summary>Set when a WebRTC start has to be tried again; WebRTC stays off meanwhile.</summary>
        public static bool RepeatWebRTCTest;

        /// <summary>WebRTC needs the native library that MyRTC loads.</summary>
        public static bool SupportWebRTC()
        {
            return File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, @"libWebRTC.dll"));
        }

        public static bool SupportNeabour()
        {
            return true;
        }
    }
}
