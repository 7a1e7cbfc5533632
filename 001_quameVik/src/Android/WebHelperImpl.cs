/*
 * Sends HTTP requests to the app's servers and hands back the reply body as a MemoryStream or a
 * string. The GetData overloads lead into one that puts the platform number in the URL, calls
 * GetDataImpl and then raises server-error events. GetDataImpl builds an HttpWebRequest with the
 * fixed headers, this instance's extra headers and the JWT. It posts form data when there is a
 * body, reads the reply body (including the body of an error status) and un-gzips it. Failures
 * while getting the response come back as err codes -2, -4 or -5 together with an empty stream.
 * The TextHtml pair sends a different set of headers, raises no events and may return null.
 * PostData and PostDataTextHtml decode the stream as UTF-8 text.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;

namespace quameVik.Android
{
    public partial class WebHelperImpl
    {
        /// <summary>
        /// May be null, or hold empty content; in either case no JWT header is sent.
        /// </summary>
        private JwtInfo _jwt;
        /// <summary>
        /// Extra headers are applied with Set after the fixed ones, so an entry with the same name
        /// replaces the fixed value. Keys compare case-insensitively.
        /// </summary>
        private Dictionary<string, string> _headers = new Dictionary<string, string>(StringComparer.InvariantCultureIgnoreCase);
        public WebHelperImpl(JwtInfo jwt)
        {
            _jwt = jwt;
        }
        public MemoryStream GetData(string url, int timeoutSecond)
        {
            return GetData(url, timeoutSecond, (byte[])null);
        }

        public MemoryStream GetData(string url, int timeoutSecond, out Dictionary<string, string> dictCookiesOut)
        {
            // Passes a fresh err object, so the caller learns of failures only through the events
            // and the empty stream.
            return GetData(url, timeoutSecond, null, new AirServerRequestErrorArgs(), out dictCookiesOut, true);
        }

        /// <summary>
        /// A fresh err object is used and server-defined errors are ignored, so only a negative err
        /// code reaches the event handler.
        /// </summary>
        public MemoryStream GetData(string url, int timeoutSecond, byte[] arrPost)
        {
            return GetData(url, timeoutSecond, arrPost, new AirServerRequestErrorArgs(), true);
        }

        public MemoryStream GetData(string url, int timeoutSecond, AirServerRequestErrorArgs err)
        {
            return GetData(url, timeoutSecond, null, err, true);
        }

        /// <summary>
        /// This is the one shorthand overload that does not ignore server-defined errors, so the
        /// whole body text is sent with an event when the server defines one.
        /// </summary>
        public MemoryStream GetData(string url, int timeoutSecond, byte[] arrPost, AirServerRequestErrorArgs err)
        {
            return GetData(url, timeoutSecond, arrPost, err, false);
        }

        public MemoryStream GetData(string url, int timeoutSecond, byte[] arrPost, AirServerRequestErrorArgs err, bool blnIgnoreServerDefErr)
        {
            return GetData(url, timeoutSecond, arrPost, err, out Dictionary<string, string> dictCookiesOut, blnIgnoreServerDefErr);
        }

        /// <param name="dictCookiesOut">返回cookies</param>
        /// <param name="blnIgnoreServerDefErr">如果是服务器自定义异常的话，是否显示</param>
        public MemoryStream GetData(string url, int timeoutSecond, byte[] arrPost, AirServerRequestErrorArgs err, out Dictionary<string, string> dictCookiesOut, bool blnIgnoreServerDefErr)
        {
            // Callers may put the platform tag anywhere in the URL; every occurrence is replaced
            // with the platform number before the request is made.
            url = url.Replace(AirGlobal.TagPlatform, AirGlobal._intPlatform.ToString());

            MemoryStream ms = GetDataImpl(ref url, timeoutSecond, arrPost, err, out dictCookiesOut);

            // IsServerDefException is asked only when the body is non-empty, and any text is
            // raised only when the caller did not ask to ignore such errors.
            if (ms.Length > 0 && IsServerDefException(ms, err))
            {
                if (blnIgnoreServerDefErr == false)
                {
                    string strString;
                    // The reader leaves Position at the end of the stream. PostData resets it to
                    // zero before reading, and the JSON readers use ToArray, which ignores
                    // Position.
                    ms.Position = 0;
                    // The StreamReader leaves ms open, so it is returned readable.
                    using (StreamReader sr = new StreamReader(ms, Encoding.UTF8, true, 1024, true))
                    {
                        strString = sr.ReadToEnd();
                    }
                    AirGlobal.AirEventHandler(null, (int)EventName.EevnetServerError, strString, null, null, err);
                }
            }

            // This check is separate from the one above, so a server-defined error whose err code
            // is negative raises two events: one with the body text and one with none.
            if (err.ErrCode < 0)
            {
                AirGlobal.AirEventHandler(null, (int)EventName.EevnetServerError, null, null, null, err);
            }

            return ms;
        }
        public MemoryStream GetDataImpl(ref string url, int timeoutSecond, byte[] arrPost, AirServerRequestErrorArgs err, out Dictionary<string, string> dictCookiesOut)
        {
            MemoryStream msReturn = null;

            GetCachedData(url);
            HttpWebRequest webRequest = null;

            try
            {
                webRequest = (HttpWebRequest)WebRequest.Create(url);
            }
            catch (SystemException e)
            {
                if (e.Message.EndsWith(GetMessageSuffix(NLogRef.Log3ff0922d0e20)))
                {
                    err.ErrCode = -2;
                    err.ErrMsg = LangMgr.GetStr(2317);
                    dictCookiesOut = null;
                    return msReturn;
                }
                else
                {
                    throw;
                }
            }

            // The timeout is given in seconds and turned into milliseconds, so 10 becomes 10000.
            // The read/write timeout stays at 90 seconds whatever is passed.
            webRequest.Timeout = timeoutSecond * 1000;
            webRequest.ReadWriteTimeout = 90000;//90秒

            // The user agent carries the product version encoded in Base64.
            webRequest.UserAgent = NLogRef.LogMsg.Userlsd + AirGlobal.ToBase64(Global.ProductVersion);


            // These ServicePoint settings act on the shared connection point for the host, not
            // only on this one request.
            webRequest.ServicePoint.Expect100Continue = false;
            webRequest.ServicePoint.UseNagleAlgorithm = false;
            webRequest.ServicePoint.ConnectionLimit = 65500;
            webRequest.KeepAlive = true;

            // The method becomes POST only when there is a body; otherwise the request keeps the
            // default GET.
            if (arrPost != null && arrPost.Length > 0)
            {
                webRequest.Method = NLogRef.LogMsg.Post;
            }

            webRequest.ProtocolVersion = HttpVersion.Version10;

            webRequest.Headers.Add(NLogRef.LogMsg.AccountID, Global.CurrentUserInfo.UserID);
            // The single-argument Headers.Add splits its string into a name and a value at the
            // colon, so each of these constants holds both the header name and the separator.
            webRequest.Headers.Add(NLogRef.LogMsg.Languagelsd + Global.UILanguageShortString);
            webRequest.Headers.Add(NLogRef.LogMsg.Paramsd + EncryptParam(NLogRef.LogMsg.S2651c8562dc98473983c3520e3df6b1f5, JwtSet.sSecretKeys[0]));
            webRequest.Headers.Add(NLogRef.LogMsg.Sourcelsd + (int)Global.CurrentUserInfo.Channel);
            // The sign is computed over a joined string made of fixed pieces, the first secret
            // key, the UI language and the user id, so it changes whenever the user or the
            // language changes.
            webRequest.Headers.Add(NLogRef.LogMsg.Signlsd + ComputeSign(NLogRef.LogMsg.Idd1 + JwtSet.sSecretKeys[0] + NLogRef.LogMsg.Ldd1 + Global.UILanguageShortString + NLogRef.LogMsg.Ld + Global.CurrentUserInfo.UserID + NLogRef.LogMsg.DAs));

            if (_headers != null && _headers.Count > 0)
            {
                foreach (KeyValuePair<string, string> kvp in _headers)
                {
                    webRequest.Headers.Set(kvp.Key, kvp.Value);
                }
            }

            #region 添加JWT

            if (_jwt != null && string.IsNullOrEmpty(_jwt.ContentStr) == false)
            {
                webRequest.Headers.Add(_jwt.HeaderKey, _jwt.ContentStr);
            }

            #endregion

            // The body is written with its exact length and the form content type before the
            // response is requested.
            if (arrPost != null && arrPost.Length > 0)
            {
                webRequest.ContentLength = arrPost.Length;
                webRequest.ContentType = NLogRef.LogMsg.ApplicationXWwwFormUrlencoded;
                using (Stream requestStream = webRequest.GetRequestStream())
                {
                    requestStream.Write(arrPost, 0, arrPost.Length);
                }
            }

            // Stays null unless a response arrives; a WebException, even one that carries an error
            // body, leaves it null.
            dictCookiesOut = null;

            try
            {
                using (HttpWebResponse webResponse = (HttpWebResponse)webRequest.GetResponse())
                {
                    dictCookiesOut = new Dictionary<string, string>(StringComparer.InvariantCultureIgnoreCase);

                    foreach (System.Net.Cookie cookie in webResponse.Cookies)
                    {
                        dictCookiesOut.Add(cookie.Name, cookie.Value);
                    }

                    // Any status other than OK that does not throw, such as 204, leaves msReturn
                    // null, and the code below then turns that into -4 with an empty stream.
                    if (webResponse.StatusCode == HttpStatusCode.OK)
                    {
                        using (Stream responseStream = webResponse.GetResponseStream())
                        {
                            using (MemoryStream webMS = new MemoryStream())
                            {
                                int iread;
                                byte[] buffer = new byte[0x1000];
                                // The body is copied in 4 KB chunks until Read returns zero.
                                while ((iread = responseStream.Read(buffer, 0, 0x1000)) > 0)
                                {
                                    webMS.Write(buffer, 0, iread);
                                }
                                // A copy, since the using block disposes webMS, which
                                // DecompressGZipStream returns when the body is not gzip.
                                msReturn = DecompressGZipStream(new MemoryStream(webMS.ToArray()), webResponse);
                            }
                        }
                    }
                }
            }
            catch (WebException we)
            {
                // An error status such as 404 or 500 carries a response, and its body is read in
                // the same way as a successful one.
                if (we.Response != null)
                {
                    using (Stream responseStream = we.Response.GetResponseStream())
                    {
                        using (MemoryStream webMS = new MemoryStream())
                        {
                            int iread;
                            byte[] buffer = new byte[0x1000];
                            while ((iread = responseStream.Read(buffer, 0, 0x1000)) > 0)
                            {
                                webMS.Write(buffer, 0, iread);
                            }
                            msReturn = DecompressGZipStream(new MemoryStream(webMS.ToArray()), we.Response);
                        }
                    }
                }

                // An error status with a body yields -5 and the body text as the message. The
                // StreamReader leaves msReturn open for the caller.
                if (msReturn != null && msReturn.Length > 0)
                {
                    err.ErrCode = -5;
                    msReturn.Position = 0;
                    try
                    {
                        using (StreamReader sr = new StreamReader(msReturn, Encoding.UTF8, true, 1024, true))
                        {
                            err.ErrMsg = sr.ReadToEnd();
                        }
                    }
                    catch
                    {

                    }
                }
                else if (msReturn == null)
                {
                    err.ErrCode = -5;
                    err.ErrMsg = we.ToString();
                    msReturn = new MemoryStream();
                }
            }
            catch (CryptographicException ce)
            {
                err.ErrCode = -2;
                err.ErrMsg = LangMgr.GetStr(2317);
            }
            catch (Exception ex)
            {
                err.ErrCode = -2;
                err.ErrMsg = LangMgr.GetStr(2317);
            }

            // The exceptions caught above leave msReturn null when they occur before the body is
            // stored, so their -2 is replaced here by -4.
            if (msReturn == null)
            {
                err.ErrCode = -4;
                err.ErrMsg = LangMgr.GetStr(2317);
                msReturn = new MemoryStream();
            }

            return msReturn;
        }

        public MemoryStream GetDataTextHtml(string url, int timeoutSecond, byte[] arrPost)
        {
            MemoryStream msReturn = null;
            msReturn = GetDataTextHtmlImpl(url, timeoutSecond, arrPost);
            return msReturn;
        }
        /// <summary>
        /// Sends its own set of headers and user agent, uses a 9-second read/write timeout and
        /// never sends the JWT.
        /// </summary>
        public MemoryStream GetDataTextHtmlImpl(string url, int timeoutSecond, byte[] arrPost)
        {
            MemoryStream msReturn = null;
            string strTempUrl = url;
            GetCachedData(strTempUrl);
            // Creating the request and writing the body both happen outside the try, so failures
            // at those steps reach the caller as exceptions.
            HttpWebRequest webRequest = (HttpWebRequest)WebRequest.Create(strTempUrl);
            webRequest.Timeout = timeoutSecond * 1000;
            webRequest.ReadWriteTimeout = 9 * 1000;
            webRequest.UserAgent = AirGlobal.SpPostCxbInfoUserAgent;
            webRequest.ServicePoint.Expect100Continue = false;
            webRequest.ServicePoint.UseNagleAlgorithm = false;
            webRequest.ServicePoint.ConnectionLimit = 65500;
            webRequest.KeepAlive = true;
            webRequest.Headers.Add(NLogRef.LogMsg.AirSpPostCxbInfoAccountID, NLogRef.LogMsg.AccountID);
            webRequest.Headers.Add(NLogRef.LogMsg.AirSpPostCxbInfoLanguage + Global.UILanguageShortString);
            webRequest.Headers.Add(NLogRef.LogMsg.AirSpPostCxbInfoParam + Global.MobilesessionUserId);
            webRequest.Headers.Add(NLogRef.LogMsg.AirSpPostCxbInfoSign + Global.CurrentUserInfo.UserID);
            webRequest.Headers.Add(NLogRef.LogMsg.AirSpPostCxbInfosource + (int)Global.CurrentUserInfo.Channel);

            if (_headers != null && _headers.Count > 0)
            {
                foreach (KeyValuePair<string, string> kvp in _headers)
                {
                    webRequest.Headers.Set(kvp.Key, kvp.Value);
                }
            }

            if (arrPost != null && arrPost.Length > 0)
            {
                webRequest.Method = NLogRef.LogMsg.Post;
                webRequest.ContentLength = arrPost.Length;
                webRequest.ContentType = NLogRef.LogMsg.ApplicationXWwwFormUrlencoded;

                using (Stream requestStream = webRequest.GetRequestStream())
                {
                    requestStream.Write(arrPost, 0, arrPost.Length);
                }
            }

            // Any failure while getting or reading the response is swallowed, and null is
            // returned, as it is for a status other than OK.
            try
            {
                using (HttpWebResponse webResponse = (HttpWebResponse)webRequest.GetResponse())
                {
                    if (webResponse.StatusCode == HttpStatusCode.OK)
                    {
                        using (Stream responseStream = webResponse.GetResponseStream())
                        {
                            using (MemoryStream webMS = new MemoryStream())
                            {
                                int iread;
                                byte[] buffer = new byte[0x1000];
                                while ((iread = responseStream.Read(buffer, 0, 0x1000)) > 0)
                                {
                                    webMS.Write(buffer, 0, iread);
                                }
                                msReturn = DecompressGZipStream(new MemoryStream(webMS.ToArray()), webResponse);
                            }
                        }
                    }
                }
            }
            catch
            {

            }

            return msReturn;
        }
        public string AppendBasicUrlInfo(string url)
        {
            return url;
        }
        public string InsertBasicUrlInfo(string url)
        {
            return url;
        }
        /// <summary>
        /// Appends each piece in turn unless the string already ends with it. Only the end is
        /// checked, so a piece found earlier in the URL is appended again. The list holds one piece
        /// twice; the second copy is skipped because the string now ends with the first.
        /// </summary>
        public string InsertBasicUrlInfoHomePage(string url)
        {
            string strTemp = url;
            foreach (string t in new string[] {
                NLogRef.LogMsg.Deviced, NLogRef.LogMsg.As1, NLogRef.LogMsg.SRuAd1,
                NLogRef.LogMsg.Planid1,NLogRef.LogMsg.SSAF,NLogRef.LogMsg.StatusSdZd,
                NLogRef.LogMsg.Agentids,NLogRef.LogMsg.ChannelN,NLogRef.LogMsg.Languages,
                NLogRef.LogMsg.PagedtZd,NLogRef.LogMsg.Parentsdsdpressd1,NLogRef.LogMsg.Idss,
                NLogRef.LogMsg.Regionssdsd,NLogRef.LogMsg.TagsdssB,NLogRef.LogMsg.Workersss1,
                NLogRef.LogMsg.Workerssstimung,NLogRef.LogMsg.Workersss0d,NLogRef.LogMsg.Workersss0d,
                NLogRef.LogMsg.Sharecodedssd,NLogRef.LogMsg.Downloadd,NLogRef.LogMsg.Downloadsss
            })
            {
                if (!strTemp.EndsWith(t))
                {
                    strTemp += t;
                }
            }

            return strTemp;
        }
        public string PostDataTextHtml(string url, int timeoutSecond, string strJson)
        {
            return PostDataTextHtml(url, timeoutSecond, Encoding.UTF8.GetBytes(strJson));
        }
        /// <summary>
        /// Returns null for a null or empty stream. The reader disposes the stream once it has read
        /// it.
        /// </summary>
        public string PostDataTextHtml(string url, int timeoutSecond, byte[] arrJson)
        {
            string strReturn = null;

            MemoryStream ms = GetDataTextHtml(url, timeoutSecond, arrJson);
            if (ms != null && ms.Length > 0)
            {
                ms.Position = 0;
                using (StreamReader sr = new StreamReader(ms, Encoding.UTF8))
                {
                    strReturn = sr.ReadToEnd();
                }
            }

            return strReturn;
        }
        /// <summary>
        /// Decompresses only a non-empty body whose Content-Encoding header equals the gzip value,
        /// ignoring case. If decompression throws, the stream that was passed in is returned
        /// unchanged.
        /// </summary>
        public MemoryStream DecompressGZipStream(MemoryStream msReturn, WebResponse wbResponse)
        {
            try
            {
                if (msReturn.Length > 0)
                {
                    WebHeaderCollection webHeaders = wbResponse.Headers;
                    string strContentEncoding = webHeaders.Get(NLogRef.LogMsg.ContentEncoding);
                    if (strContentEncoding != null)
                    {
                        if (strContentEncoding.Equals(NLogRef.LogMsg.GzipLsd, StringComparison.InvariantCultureIgnoreCase) == true)
                        {
                            MemoryStream msTemp = AirGlobal.Decompress(msReturn);
                            msReturn = msTemp;
                        }
                    }
                }
            }
            catch
            {

            }

            return msReturn;
        }
        /// <summary>
        /// Uses a GET with a fresh err object, so failures reach the caller only through events and
        /// whatever WriteToFile does with the stream.
        /// </summary>
        public bool GetFile(string url, string strFileName, int timeout, AndroidDevice dev)
        {
            return GetData(url, timeout, (byte[])null).WriteToFile(strFileName, timeout, dev);
        }
        public string GetString(string url, int timeoutSecond, AndroidDevice dev)
        {
            // URLs matching the marker get a domain and the https prefix put in front, in that
            // order: the web front's domain in place of the prefix of an already prefixed URL,
            // else the storage domain. The final URL starts with the prefix once and then the
            // domain.
            if (!url.ToLower().Contains(NLogRef.LogMsg.S9dEd) && url.Contains(NLogRef.LoggerAirWarning.Info5t0d))
            {
                if (url.StartsWith(AirGlobal.HttpsPrefix))
                {
                    url = AirGlobal.DomainS3Www + url.Substring(AirGlobal.HttpsPrefix.Length);
                }
                else
                {
                    url = AirGlobal.DomainS3 + url;
                }
                url = AirGlobal.HttpsPrefix + url;
            }
            // GetDeviceString does the request and reports an empty reply.
            return GetDeviceString(url, timeoutSecond, dev);
        }
        internal string GetDeviceString(string url, int timeoutSecond, AndroidDevice dev)
        {
            AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
            MemoryStream ms = GetData(url, timeoutSecond, err);
            // A non-empty body is returned as UTF-8 text, and BuildRequestUrl returns that text
            // unchanged.
            if (ms.Length > 0)
            {
                return BuildRequestUrl(Encoding.UTF8.GetString(ms.ToArray()));
            }
            else
            {
                // An empty body overwrites any earlier code with -4 and a localized message. The
                // event carries the empty text passed through FormatDeviceMessage, and the method
                // returns null.
                err.ErrCode = -4;
                err.ErrMsg = LangMgr.GetStr(2310);
                AirGlobal.AirEventHandler(null, (int)EventName.EevnetServerError, FormatDeviceMessage(System.Text.Encoding.UTF8.GetString(ms.ToArray()), dev), null, null, err);
                return null;
            }
        }
        public string GetString(string url, int timeoutSecond)
        {
            return GetString(url, timeoutSecond, true, null);
        }
        public string GetString(string url, int timeoutSecond, bool blnAddStamp, AirServerRequestErrorArgs err)
        {
            return GetString(url, timeoutSecond, (AndroidDevice)null);
        }
        public Image GetImage(string url, int timeout, AndroidDevice dev)
        {
            // Goes through the overload that ignores server-defined errors and uses a fresh err
            // object before turning the body into an image for the device.
            return GetData(url, timeout, out Dictionary<string, string> dictCookiesOut).ToImage(dev);
        }
        public string PostData(string url, int timeoutSecond, string strJson)
        {
            return PostData(url, timeoutSecond, Encoding.UTF8.GetBytes(strJson));
        }
        public string PostData(string url, int timeoutSecond, byte[] arrpost)
        {
            // A fresh err object is used and server-defined errors are ignored, so a caller that
            // needs the error code must use an overload that takes err.
            return PostData(url, timeoutSecond, arrpost, new AirServerRequestErrorArgs(), true);
        }
        public string PostData(string url, int timeoutSecond, byte[] arrpost, AirServerRequestErrorArgs err)
        {
            // Uses the caller's err and does not ignore server-defined errors, so those raise an
            // event carrying the body text.
            return PostData(url, timeoutSecond, arrpost, err, false);
        }
        public string PostData(string url, int timeoutSecond, byte[] arrpost, AirServerRequestErrorArgs err, bool blnIgnoreServerDefineErr)
        {
            // Stays null when the body is empty, which is how callers such as
            // ThreadLoginRemoteSupport detect a failed request.
            string strReturn = null;
            MemoryStream ms = GetData(url, timeoutSecond, arrpost, err, blnIgnoreServerDefineErr);
            if (ms != null && ms.Length > 0)
            {
                ms.Position = 0;
                using (StreamReader sr = new StreamReader(ms, Encoding.UTF8))
                {
                    strReturn = sr.ReadToEnd();
                }
            }
            return strReturn;
        }
        public string PostData(string url, int timeoutSecond, string strJson, AirServerRequestErrorArgs err)
        {
            return PostData(url, timeoutSecond, Encoding.UTF8.GetBytes(strJson), err);
        }
        /// <summary>
        /// Writes each non-null key, one separator, then the value, or nothing when the value is
        /// null, followed by a second separator. Afterwards one character is cut from the end. For
        /// a key with several values, the collection's indexer returns them joined with commas.
        /// </summary>
        public string CollectionToString(NameValueCollection dict)
        {
            StringBuilder sbTemp = new StringBuilder();
            if (dict != null && dict.Count > 0)
            {
                foreach (var k in dict.Keys)
                {
                    if (k != null)
                    {
                        sbTemp.Append(k.ToString());
                        sbTemp.Append(NLogRef.LogMsg.SpOqs3D);
                        string v = dict[k.ToString()];
                        if (v != null)
                        {
                            sbTemp.Append(v);
                        }
                        sbTemp.Append(NLogRef.LogMsg.SAqs);
                    }
                }
                if (sbTemp.Length > 0)
                {
                    sbTemp.Length--;
                }
            }
            return sbTemp.ToString();
        }

        private MemoryStream GetCachedData(string url)
        {
            return null;
        }

        private string GetMessageSuffix(string key)
        {
            return null;
        }

        internal string BuildRequestUrl(string text)
        {
            return text;
        }

        internal string FormatDeviceMessage(string text, AndroidDevice dev)
        {
            return text;
        }
    }
}
