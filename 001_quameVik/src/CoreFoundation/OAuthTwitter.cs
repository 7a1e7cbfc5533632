/*
 * Signs Twitter requests with OAuth 1.0 HMAC-SHA1 on top of OAuthBase. BuilderHeadInfo builds the
 * Authorization header. GetRequestToken and GetAccessTokenByAuthorizationCode each add that header
 * with AddHttpHeader before calling HttpRequest, then parse the form-encoded reply. The request
 * token lands in _oauthToken before GenerateAppToken runs. GetAuthorizeURL and the access-token
 * exchange read the key and secret from the shared Token, so Token must be filled first, and the
 * exchange then replaces Token with the access token it parses.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Web;
using System.Text;
using System.Security.Cryptography;

namespace quameVik.CoreFoundation
{
    public class OAuthTwitter : OAuthBase
    {
        /// <summary>
        /// Holds the last request token parsed by GetRequestToken, assigned just before
        /// GenerateAppToken is called.
        /// </summary>
        private RequestToken _oauthToken;

        public override string AppKey
        {
            get
            {
                return "YOUR_TWITTER_CONSUMER_KEY";
            }
        }

        public override string AppSecret
        {
            get
            {
                return "YOUR_TWITTER_CONSUMER_SECRET";
            }
        }



        protected override string AuthorizeUrl
        {
            get { return "https://api.twitter.com/oauth/authorize"; }
        }

        protected override string AccessTokenUrl
        {
            get { return "https://api.twitter.com/oauth/access_token"; }
        }

        protected string RequestTokenUrl
        {
            get { return "https://api.twitter.com/oauth/request_token"; }
        }

        /// <summary>
        /// The parameter name under which BuilderHeadInfo signs a non-empty verifier value.
        /// </summary>
        protected string Verifier
        {
            get { return "oauth_verifier"; }
        }

        /// <summary>
        /// BuilderHeadInfo signs this under the name oauth_session_handle, only when the instance
        /// is an OAuthSohu.
        /// </summary>
        protected string SessionHandle
        {
            get { return "oauth_session_handle"; }
        }

        public override string UserAgent
        {
            get
            {
                return "Mozilla/5.0 (iPhone; U; CPU like Mac OS X; en) AppleWebKit/420+ (KHTML, like Gecko) Version/3.0 Mobile/1C25 Safari/419.3";
            }
        }

        /// <summary>
        /// Same part layout as the Tencent version: each non-pic parameter becomes a part opened by
        /// OAuthBase.Boundary, no closing boundary is written, and the text is encoded as UTF-8.
        /// </summary>
        protected override byte[] BuildPostData(string strBoundary, params WeiboParameter[] parameters)
        {

            byte[] entityBytes = null;
            System.Text.StringBuilder sbTemp = new System.Text.StringBuilder();

            string sep = OAuthBase.webSeparator;
            //内容分割线


            for (int i = 0; i < parameters.Length; i++)
            {
                WeiboParameter param = parameters[i] as WeiboParameter;

                //参数值
                if (param.Name.ToLower() != "pic")
                {
                    if (sbTemp.Length > 0)
                    {
                        sbTemp.Append(OAuthBase.webSeparator);//换行
                    }
                    sbTemp.Append(OAuthBase.Boundary);//添加内容分割线,赋实体微博时去掉
                    sbTemp.Append(OAuthBase.webSeparator);

                    sbTemp.Append(OAuthBase.Content_Disposition);//内容描述
                    sbTemp.Append(" form-data; name=\"");//附加属性
                    sbTemp.Append(param.Name);
                    sbTemp.Append(Quote);//结尾的"
                    sbTemp.Append(sep);

                    //内容
                    sbTemp.Append(sep);
                    sbTemp.Append(param.Value);
                }
            }
            entityBytes = new byte[1024 * 1024 * 5];

            if (sbTemp.Length > 0)
            {
                entityBytes = System.Text.Encoding.UTF8.GetBytes(sbTemp.ToString());
            }


            return entityBytes;
        }

        public WeiboParameter BuilderHeadInfo(string url, WebMethod method, string consumerSecret, string token, string tokenSecret, string strVerifier)
        {
            // Signs without extra parameters by passing null for listParas.
            return this.BuilderHeadInfo(url, method, consumerSecret, token, tokenSecret, strVerifier, null);
        }

        public WeiboParameter BuilderHeadInfo(string url, WebMethod method, string consumerSecret, string token, string tokenSecret, string strVerifier, List<WeiboParameter> listParas)
        {
            // Parameters sort by ordinal name, then by ordinal value for equal names, so b=1 comes
            // after a=2, and a=1 comes before a=2. The signature base string depends on this
            // order.
            Comparison<WeiboParameter> comparer = delegate(WeiboParameter x, WeiboParameter y)
            {
                int ret = string.CompareOrdinal(x.Name, y.Name);
                if (ret == 0)
                {
                    ret = string.CompareOrdinal(x.Value, y.Value);
                }
                return ret;
            };
            // Whole seconds since the Unix epoch in UTC; 100 seconds past the epoch gives "100".
            // The nonce is a GUID in 32 hex digits without hyphens, new on every call.
            string timestamp = Convert.ToInt64((DateTime.UtcNow - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds).ToString();
            string nonce = Guid.NewGuid().ToString("N");

            //构造自己的请求串
            List<WeiboParameter> listParam = new List<WeiboParameter>();
            listParam.Add(new WeiboParameter("oauth_consumer_key", this.AppKey));
            listParam.Add(new WeiboParameter("oauth_nonce", nonce));
            listParam.Add(new WeiboParameter("oauth_signature_method", "HMAC-SHA1"));
            listParam.Add(new WeiboParameter("oauth_timestamp", timestamp));
            listParam.Add(new WeiboParameter("oauth_version", "1.0"));


            if (!string.IsNullOrEmpty(token))
            {
                listParam.Add(new WeiboParameter("oauth_token", token));
            }

            // oauth_callback is signed on every request while CallbackUrl is non-empty, not only
            // on the request-token call.
            if (!string.IsNullOrEmpty(this.CallbackUrl))
            {
                listParam.Add(new WeiboParameter("oauth_callback", this.CallbackUrl));
            }


            if (!string.IsNullOrEmpty(strVerifier))
            {
                listParam.Add(new WeiboParameter(this.Verifier, strVerifier));
            }

            if (this is OAuthSohu)
            {
                listParam.Add(new WeiboParameter("oauth_session_handle", SessionHandle));
            }

            // Caller parameters join the OAuth ones before sorting, so the signature covers them
            // too.
            if (listParas != null)
            {
                listParam.AddRange(listParas);
            }

            listParam.Sort(comparer);

            // Each name and value is encoded with OAuthBase.UrlEncode, and pairs are joined with
            // '&', giving oauth_consumer_key=k&oauth_nonce=n&…
            StringBuilder sbParams = new StringBuilder();
            foreach (WeiboParameter item in listParam)
            {
                if (sbParams.Length > 0)
                {
                    sbParams.Append('&');
                }
                sbParams.Append(OAuthBase.UrlEncode(item.Name)).Append('=').Append(OAuthBase.UrlEncode(item.Value));
            }

            // The URL and the whole parameter string are encoded once more. That escapes the '&'
            // and '=' inside them, so the only bare '&' characters in the base string are the two
            // joining method, URL and parameters.
            string url1 = OAuthBase.UrlEncode(url);
            string param1 = OAuthBase.UrlEncode(sbParams.ToString());

            //构造签名源字符串
            string sigBaseString = method.ToString().ToUpper() + '&' + url1 + '&' + param1;

            //构造密钥
            string key;
            // Without a token secret the key is the encoded consumer secret plus '&', for example
            // "cs&"; with token secret ts it is "cs&ts".
            if (string.IsNullOrEmpty(tokenSecret))
            {
                key = OAuthBase.UrlEncode(consumerSecret) + '&';
            }
            else
            {
                key = OAuthBase.UrlEncode(consumerSecret) + '&' + OAuthBase.UrlEncode(tokenSecret);
            }

            //计算签名
            HMACSHA1 hmacsha1 = new HMACSHA1(ASCIIEncoding.ASCII.GetBytes(key));
            // Key and base string become bytes through ASCII, where any character above 127 would
            // turn into '?' before hashing.
            string base64Str = Convert.ToBase64String(hmacsha1.ComputeHash(ASCIIEncoding.ASCII.GetBytes(sigBaseString)));

            //创建OAuth头
            listParam.Add(new WeiboParameter("oauth_signature", base64Str));
            listParam.Sort(comparer);

            // The header starts with realm and the signature. The loop skips oauth_signature and
            // adds every other signed parameter as name="encoded value", giving OAuth
            // realm="WIS",oauth_signature="…", oauth_consumer_key="k", …
            string strHeadInfo = "OAuth realm=\"WIS\",oauth_signature=\"" + OAuthBase.UrlEncode(base64Str) + "\", ";
            foreach (WeiboParameter item in listParam)
            {
                string strEncoded;
                if (item.Name != OAuthBase.OAuthSignature)
                {
                    strEncoded = OAuthBase.UrlEncode(item.Value);
                    strHeadInfo += item.Name + "=\"" + strEncoded + "\", ";
                }
            }

            // TrimEnd removes the final ", " left by the loop.
            return new WeiboParameter("Authorization", strHeadInfo.TrimEnd(new char[] { ',', ' ' }));
        }





        /// <summary>
        /// 获取请求token
        /// </summary>
        /// <returns></returns>
        private RequestToken GetRequestToken()
        {
            // The request-token call signs with empty token, token secret and verifier, so the key
            // is AppSecret plus '&' and no oauth_token or oauth_verifier enters the signature.
            WeiboParameter sigParameter = this.BuilderHeadInfo(this.RequestTokenUrl, WebMethod.Get, this.AppSecret, string.Empty, string.Empty, string.Empty);
            this.AddHttpHeader(sigParameter);
            // The callback is appended percent-encoded, while the signed value comes from
            // CallbackUrl.
            string url = this.RequestTokenUrl + "?oauth_callback=" + OAuthBase.UrlEncode(this.CallbackUrl);

            string result = this.HttpRequest(url, PostDataType.Normal, null);

            RequestToken token = new RequestToken();
            if (!string.IsNullOrEmpty(result))
            {
                // The reply is split into lines, then into name=value pairs; known names fill the
                // RequestToken and other names are ignored. For
                // oauth_token=t&oauth_token_secret=s&oauth_callback_confirmed=true, Value is t,
                // Secret is s and CallbackConfirmed is "true".
                foreach (string line in result.Split(new char[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    string[] query = line.Split('&');
                    foreach (string item in query)
                    {
                        string[] queryinfo = item.Split('=');
                        if (queryinfo[0] == "oauth_token")
                        {
                            token.Value = queryinfo[1];
                            continue;
                        }

                        if (queryinfo[0] == "oauth_token_secret")
                        {
                            token.Secret = queryinfo[1];
                            continue;
                        }

                        if (queryinfo[0] == "oauth_callback_confirmed")
                        {
                            token.CallbackConfirmed = queryinfo[1];
                            continue;
                        }

                        if (queryinfo[0] == "oauth_expires_in")
                        {
                            token.ExpiresIn = queryinfo[1];
                            // Expiry counts are read as seconds and added to local DateTime.Now,
                            // so oauth_expires_in=3600 sets ExpiresDateTime one hour from now.
                            token.ExpiresDateTime = DateTime.Now.AddSeconds(Convert.ToDouble(queryinfo[1]));
                            continue;
                        }

                        if (queryinfo[0] == "oauth_session_handle_expires_in")
                        {
                            token.SessionHandleExpiresIn = queryinfo[1];
                            token.SessionHandleExpiresDateTime = DateTime.Now.AddSeconds(Convert.ToDouble(queryinfo[1]));
                            continue;
                        }

                        if (queryinfo[0] == "oauth_authorization_expires_in")
                        {
                            token.AuthorizationExpiresIn = queryinfo[1];
                            token.AuthorizationExpiresDateTime = DateTime.Now.AddSeconds(Convert.ToDouble(queryinfo[1]));
                            continue;
                        }
                    }
                }
            }

            // _oauthToken is assigned before GenerateAppToken is called.
            _oauthToken = token;
            this.GenerateAppToken();

            return token;
        }

        public override string GetAuthorizeURL()
        {
            // Token must already hold the request token's value; with a null Token this line
            // throws NullReferenceException.
            string url = this.AuthorizeUrl + "?oauth_token=" + this.Token.Value;
            return url;
        }

        public override AccessToken GetAccessTokenByAuthorizationCode(string code)
        {
            // The code argument is signed as oauth_verifier, and the key uses Token.Secret, so
            // Token must still hold the request token here.
            WeiboParameter sigParameter = this.BuilderHeadInfo(this.AccessTokenUrl, WebMethod.Get, this.AppSecret, this.Token.Value, this.Token.Secret, code);
            this.AddHttpHeader(sigParameter);

            string result = this.HttpRequest(this.AccessTokenUrl, PostDataType.Normal, null);

            AccessToken token = new AccessToken();
            string[] retParamPair = result.Split('&');
            for (int i = 0; i < retParamPair.Length; i++)
            {
                string line = retParamPair[i];
                if (string.IsNullOrEmpty(line)) continue;
                string[] query = line.Split('=');
                if (query.Length < 2) continue;

                // Fields are taken by position, not by name: the first pair gives Value, the
                // second Secret and the third ExpiresIn. So
                // oauth_token=a&oauth_token_secret=b&user_id=9 yields Value a, Secret b and
                // ExpiresIn "9". An empty piece or one without '=' is skipped but still uses up
                // its position.
                if (i == 0)//code
                {
                    token.Value = query[1];
                    continue;
                }

                if (i == 1)//token
                {
                    token.Secret = query[1];
                    continue;
                }

                if (i == 2)//expiresIn||expires
                {
                    token.ExpiresIn = query[1];
                    continue;
                }
            }

            // Token is replaced by the access token, so the request token's value and secret are
            // no longer reachable through it.
            Token = token;
            return token;
        }
    }
}
