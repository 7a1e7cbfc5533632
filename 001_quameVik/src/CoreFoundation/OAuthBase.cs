/*
 * Shared OAuth-style plumbing: subclasses supply the app key and secret and may override the
 * authorize, token, callback, user-agent and encoding settings, which default to null. Http calls
 * CreateWebRequest, which applies proxy, referer, user agent and Accept-Encoding, sets the verb
 * and, for a POST with parameters, writes a multipart body from GetBoundary and BuildPostData
 * before any response is read. Http then reads the whole response as UTF-8 text. The two token
 * methods put their credentials in the token URL's query string, POST it with no parameters and
 * parse the JSON reply into an AccessToken, giving null on any failure.
 */
using System;
using System.IO;
using System.Net;
using System.Text;

namespace quameVik.CoreFoundation
{
    public abstract class OAuthBase
    {
        /// <summary>
        /// Only stored and returned; nothing in this class reads it when building requests.
        /// </summary>
        private bool mTimeOut;
        private string mRefererUrl;
        /// <summary>
        /// Protected so subclasses can read the tokens directly; the public RequestToken and
        /// AccessToken properties wrap these same fields.
        /// </summary>
        protected RequestToken mRequestToken;
        protected AccessToken mAccessToken;
        private string mRefreshToken;
        private WebProxy mProxy;

        /// <summary>
        /// Every subclass must supply the key; it goes into the authorize URL and both token
        /// requests.
        /// </summary>
        public abstract string AppKey
        {
            get;
        }

        public abstract string AppSecret
        {
            get;
        }

        public bool TimeOut
        {
            get { return mTimeOut; }
            set { mTimeOut = value; }
        }

        //授权地址
        protected virtual string AuthorizeUrl
        {
            // Null by default; string.Format and concatenation both treat null as empty, so a
            // subclass that keeps the default gets URLs with no base address.
            get { return null; }
        }

        //获取访问令牌的地址
        protected virtual string AccessTokenUrl
        {
            get { return null; }
        }

        public virtual string UserAgent
        {
            get { return null; }
        }

        public virtual string AcceptEncoding
        {
            get { return null; }
        }

        public string RefererUrl
        {
            get { return mRefererUrl; }
            set { mRefererUrl = value; }
        }

        public RequestToken RequestToken
        {
            get { return mRequestToken; }
            set { mRequestToken = value; }
        }

        public AccessToken AccessToken
        {
            get { return mAccessToken; }
            set { mAccessToken = value; }
        }

        //回调地址
        public virtual string CallbackUrl
        {
            get { return null; }
        }

        public string RefreshToken
        {
            get { return mRefreshToken; }
            set { mRefreshToken = value; }
        }

        public WebProxy Proxy
        {
            get { return mProxy; }
            set { mProxy = value; }
        }

        /// <summary>
        /// 生成请求
        /// </summary>
        protected virtual HttpWebRequest CreateWebRequest(string url, WebMethod method, params WeiboParameter[] parameters)
        {
            // WebRequest.Create returns an HttpWebRequest for http and https addresses; any other
            // scheme makes this cast throw.
            HttpWebRequest webRequest = (HttpWebRequest)WebRequest.Create(url);

            if (this.Proxy != null)
            {
                webRequest.Proxy = this.Proxy;
            }

            // Each optional setting is applied only when it has a value, so HttpWebRequest's own
            // defaults stay in place otherwise; UserAgent and AcceptEncoding are also skipped when
            // they hold only whitespace.
            if (!string.IsNullOrEmpty(this.RefererUrl))
            {
                webRequest.Referer = this.RefererUrl;
            }

            if (this.UserAgent != null && this.UserAgent.Trim() != "")
            {
                webRequest.UserAgent = this.UserAgent;
            }

            if (this.AcceptEncoding != null && this.AcceptEncoding.Trim() != "")
            {
                webRequest.Headers["Accept-Encoding"] = this.AcceptEncoding;
            }

            // A WebMethod value other than GET or POST matches no case and leaves HttpWebRequest's
            // default verb, GET.
            switch (method)
            {
                case WebMethod.GET:
                    webRequest.Method = "GET";
                    webRequest.ContentType = "text/xml;charset=UTF-8";
                    break;

                case WebMethod.POST:
                    webRequest.Method = "POST";
                    // A POST without parameters gets no body at all; the token methods take this
                    // path because everything they send is in the query string.
                    if (parameters == null || parameters.Length <= 0)
                    {
                        webRequest.ContentType = "text/xml;charset=UTF-8";
                    }
                    else
                    {
                        string strBoundary = this.GetBoundary();
                        webRequest.ContentType = "multipart/form-data; boundary=" + strBoundary;

                        // If BuildPostData fails it returns null, and the request still carries
                        // the multipart content type but no body.
                        byte[] bytesToWrite = this.BuildPostData(strBoundary, parameters);
                        if (bytesToWrite != null)
                        {
                            webRequest.ContentLength = bytesToWrite.Length;

                            // The body is written here, so the request is already under way when
                            // this method returns; the caller only reads the response.
                            Stream requestStream = webRequest.GetRequestStream();
                            requestStream.Write(bytesToWrite, 0, bytesToWrite.Length);
                            requestStream.Close();
                        }
                    }
                    break;
            }

            return webRequest;
        }

        /// <summary>
        /// This overload uses GET, and the GET branch writes no body, so the parameters passed here
        /// are not sent.
        /// </summary>
        internal string Http(string url, params WeiboParameter[] parameters)
        {
            return this.Http(url, WebMethod.GET, parameters);
        }

        internal string Http(string url, WebMethod method, params WeiboParameter[] parameters)
        {
            HttpWebRequest webRequest = this.CreateWebRequest(url, method, parameters);

            // Response and reader are both disposed after ReadToEnd; GetResponse throws
            // WebException on error statuses, so failures surface as exceptions, not as text.
            using (HttpWebResponse webResponse = (HttpWebResponse)webRequest.GetResponse())
            using (StreamReader reader = new StreamReader(webResponse.GetResponseStream(), Encoding.UTF8))
            {
                return reader.ReadToEnd();
            }
        }

        /// <summary>
        /// 获取上传数据所需的分隔符
        /// </summary>
        /// <returns></returns>
        protected virtual string GetBoundary()
        {
            // The boundary follows the clock in lowercase hex: a tick count of 255 would give
            // "----------ff".
            return "----------" + DateTime.Now.Ticks.ToString("x");
        }

        /// <summary>
        /// 构造需要上传的数据
        /// </summary>
        /// <param name="strBoundary"></param>
        /// <param name="parameters"></param>
        /// <returns></returns>
        protected virtual byte[] BuildPostData(string strBoundary, params WeiboParameter[] parameters)
        {
            // Each part opens with "--", the boundary and CRLF, as multipart/form-data requires;
            // the closing marker below adds "--" after the boundary as well.
            byte[] bytesBoundary = Encoding.UTF8.GetBytes("--" + strBoundary + "\r\n");
            MemoryStream memoryStream = null;

            try
            {
                memoryStream = new MemoryStream();

                for (int i = 0; i < parameters.Length; i++)
                {
                    // Parameters whose type is neither Parameter nor Image write nothing.
                    if (parameters[i].Type == WeiboConstant.WeiboParameterType.Parameter)
                    {
                        memoryStream.Write(bytesBoundary, 0, bytesBoundary.Length);

                        // Key and value are inserted as they are, with no quoting or escaping.
                        byte[] bytesParameter = Encoding.UTF8.GetBytes("Content-Disposition: form-data; name=\"" + parameters[i].Key + "\"\r\n\r\n" + parameters[i].Value + "\r\n");
                        memoryStream.Write(bytesParameter, 0, bytesParameter.Length);
                    }
                    else if (parameters[i].Type == WeiboConstant.WeiboParameterType.Image)
                    {
                        // 上传图片
                        if (!File.Exists(parameters[i].Value))
                        {
                            // For image parameters Value is a file path; a path that does not
                            // exist drops that part instead of failing the request.
                            continue;
                        }

                        memoryStream.Write(bytesBoundary, 0, bytesBoundary.Length);

                        // Only the file name goes into the filename attribute: for "C:\a\b.png" it
                        // is "b.png".
                        byte[] bytesHeader = Encoding.UTF8.GetBytes("Content-Disposition: form-data; name=\"" + parameters[i].Key + "\"; filename=\"" + Path.GetFileName(parameters[i].Value) + "\"\r\n" + "Content-Type: application/octet-stream\r\n\r\n");
                        memoryStream.Write(bytesHeader, 0, bytesHeader.Length);

                        byte[] bytesFile = File.ReadAllBytes(parameters[i].Value);
                        memoryStream.Write(bytesFile, 0, bytesFile.Length);

                        byte[] bytesNewLine = Encoding.UTF8.GetBytes("\r\n");
                        memoryStream.Write(bytesNewLine, 0, bytesNewLine.Length);

                        GC.Collect();
                    }
                }

                byte[] bytesEnd = Encoding.UTF8.GetBytes("--" + strBoundary + "--\r\n");
                memoryStream.Write(bytesEnd, 0, bytesEnd.Length);

                // ToArray copies the buffered bytes, so the stream can be closed before the array
                // is returned.
                byte[] array = memoryStream.ToArray();
                memoryStream.Close();
                memoryStream = null;
                return array;
            }
            catch (Exception)
            {
                // Any failure, such as an unreadable file, yields null, and CreateWebRequest then
                // sends no body.
                return null;
            }
        }

        /// <summary>
        /// 获取授权网站地址
        /// </summary>
        /// <returns></returns>
        public virtual string GetAuthorizeURL()
        {
            // Callback URL and app key are inserted without URL-encoding.
            return string.Format("{0}?redirect_uri={1}&client_id={2}&display=mobile", this.AuthorizeUrl, this.CallbackUrl, this.AppKey);
        }

        /// <summary>
        /// 通过授权码获取访问令牌
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        public virtual AccessToken GetAccessTokenByAuthorizationCode(string code)
        {
            AccessToken accessToken;

            try
            {
                // Each value passes through EscapeQueryValue, so characters such as & or = in a
                // value cannot break the query, and a null value becomes an empty one.
                string strUrl = this.AccessTokenUrl + "?client_id=" + EscapeQueryValue(this.AppKey) + "&client_secret=" + EscapeQueryValue(this.AppSecret) + "&grant_type=authorization_code" + "&code=" + EscapeQueryValue(code) + "&redirect_uri=" + EscapeQueryValue(this.CallbackUrl);
                // POST with no parameters: the whole request lives in the query string and the
                // body stays empty.
                string json = this.Http(strUrl, WebMethod.POST);
                accessToken = JsonObject.Parse(json).Load<AccessToken>();
            }
            catch (Exception)
            {
                // Network errors, HTTP error statuses and unparseable JSON all collapse to null,
                // so callers cannot tell them apart.
                accessToken = null;
            }

            return accessToken;
        }

        /// <summary>
        /// 通过用户名和密码获取访问令牌
        /// </summary>
        /// <param name="passport"></param>
        /// <param name="password"></param>
        /// <returns></returns>
        public virtual AccessToken GetAccessTokenByPassword(string passport, string password)
        {
            AccessToken accessToken;

            try
            {
                // Same flow as the authorization-code method, with grant_type=password and the
                // user's credentials in place of a code.
                string strUrl = this.AccessTokenUrl + "?client_id=" + EscapeQueryValue(this.AppKey) + "&client_secret=" + EscapeQueryValue(this.AppSecret) + "&grant_type=password" + "&username=" + EscapeQueryValue(passport) + "&password=" + EscapeQueryValue(password);
                string json = this.Http(strUrl, WebMethod.POST);
                accessToken = JsonObject.Parse(json).Load<AccessToken>();
            }
            catch (Exception)
            {
                accessToken = null;
            }

            return accessToken;
        }

        private static string EscapeQueryValue(string value)
        {
            // Uri.EscapeDataString percent-encodes all but unreserved characters: "a b&c" becomes
            // "a%20b%26c".
            return value == null ? string.Empty : Uri.EscapeDataString(value);
        }
    }
}
