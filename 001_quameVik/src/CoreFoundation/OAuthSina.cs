/*
 * Drives Sina Weibo sign-in over OAuth 2 on top of OAuthBase. Fixed endpoint and app properties
 * feed the authorize URL and the token requests, and each token path stores its result in the
 * shared Token property. GetAuthorizeURL builds the browser URL. The code the user brings back
 * goes to GetAccessTokenByAuthorizationCode, while GetAccessTokenByPassword runs a direct login
 * through GetAccessToken. When a token reply carries a url, VerifierAccessToken posts to it before
 * the request is sent again. ClientLogin sets IsClientLogin, which steers GetAuthorizeURL, and
 * BuildPostData turns parameters into a GBK-encoded multipart body.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Text;
using System.Data;
using System.Security.Cryptography;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 实现新浪的OAuth认证操作(OAuth v2)
    /// </summary>
    public class OAuthSina : OAuthBase
    {
        #region constructor

        /// <summary>
        /// 构造方法
        /// </summary>
        public OAuthSina()
        {
        }


        #endregion

        #region 私有(protected)变量

        /// <summary>
        /// Application 的 AppKey
        /// </summary>
        public override string AppKey
        {
            get
            {
                return "YOUR_SINA_APP_KEY";
            }
        }

        /// <summary>
        /// Application 的 AppSecret
        /// </summary>
        public override string AppSecret
        {
            get
            {
                return "YOUR_SINA_APP_SECRET";
            }
        }


        /// <summary>
        /// 授权url
        /// </summary>
        protected override string AuthorizeUrl
        {
            get
            {
                return "https://api.weibo.com/oauth2/authorize";
            }
        }

        /// <summary>
        /// AccessToken请求的url
        /// </summary>
        protected override string AccessTokenUrl
        {
            get
            {
                return "https://api.weibo.com/oauth2/authorize";
            }
        }

        /// <summary>
        /// 跳转的url，需要和应用中设置的回调url一致
        /// </summary>
        public override string CallbackUrl
        {
            get
            {
                return "https://api.weibo.com/oauth2/default.html";
            }
        }

        #endregion

        #region 虚方法

        /// <summary>
        /// Builds the multipart body from every parameter except "pic". Parts are joined by
        /// webSeparator, and no line break goes before the first part. Each part is "--" and the
        /// boundary sent in the Content-Type header, a Content-Disposition line with the name, a
        /// blank line, then the value; the closing boundary ends the body.
        /// </summary>
        protected override byte[] BuildPostData(string strBoundary, params WeiboParameter[] parameters)
        {

            byte[] entityBytes = null;
            System.Text.StringBuilder sbTemp = new System.Text.StringBuilder();

            // sep holds the same string as OAuthBase.webSeparator, so the breaks between parts,
            // after header lines and before each value all use one line break.
            string sep = OAuthBase.webSeparator;
            //内容分割线


            for (int i = 0; i < parameters.Length; i++)
            {
                // The as cast changes nothing on a WeiboParameter array; a null element fails at
                // the Name check below with a NullReferenceException.
                WeiboParameter param = parameters[i] as WeiboParameter;

                //参数值
                if (param.Name.ToLower() != "pic")
                {
                    // Only parts after the first get a leading separator, so the body starts
                    // directly with the boundary line.
                    if (sbTemp.Length > 0)
                    {
                        sbTemp.Append(OAuthBase.webSeparator);//换行
                    }
                    // For boundary B and a parameter status=hi, this part reads "--B", sep,
                    // Content_Disposition + " form-data; name=\"status" + Quote, sep, sep, "hi";
                    // the two separators leave the blank line between header and value.
                    sbTemp.Append("--" + strBoundary);//添加内容分割线,赋实体微博时去掉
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

            // The closing "--B--" line is appended only when at least one non-pic part was
            // written.
            if (sbTemp.Length > 0)
            {
                sbTemp.Append(sep + "--" + strBoundary + "--" + sep);
                // The whole body is encoded as GBK; with the default fallback of
                // Encoding.GetEncoding, characters GBK cannot hold are written as '?'.
                entityBytes = System.Text.Encoding.GetEncoding("GBK").GetBytes(sbTemp.ToString());
            }


            return entityBytes;
        }

        #endregion

        #region 获取authorizeURL

        /// <summary>
        /// 获取认证url
        /// </summary>
        /// <returns>认证url</returns>
        public override string GetAuthorizeURL()
        {
            string result = "";

            // Once ClientLogin has set IsClientLogin, the overload below builds the URL. Both
            // branches produce
            // AuthorizeUrl?response_type=code&client_id=AppKey&redirect_uri=<encoded
            // CallbackUrl>&, followed by what BuildOtherParams makes of display=mobile and
            // forcelogin=true.
            if (IsClientLogin)
            {
                result = this.GetAuthorizeURL(true);
            }
            else
            {
                List<WeiboParameter> add = new List<WeiboParameter>()
                {
                    new WeiboParameter("display", "mobile"),
                    new WeiboParameter("forcelogin","true")
                };

                // HttpUtility.UrlEncode escapes the callback, so ':' and '/' in CallbackUrl become
                // %3a and %2f inside redirect_uri.
                result = this.AuthorizeUrl + "?response_type=code&client_id=" +
                        this.AppKey + "&redirect_uri=" + System.Web.HttpUtility.UrlEncode(this.CallbackUrl)
                        + "&" + this.BuildOtherParams(add);
            }
            // The finished URL is also kept in _tokenSessionUrl, on either branch.
            _tokenSessionUrl = result;

            return result;
        }

        public string GetAuthorizeURL(bool blnReLogin)
        {
            string result = "";

            List<WeiboParameter> add = new List<WeiboParameter>()
            {
                new WeiboParameter("display", "mobile"),
                new WeiboParameter("forcelogin","true")
            };

            // Builds the same URL as the else branch above and stores it in _tokenSessionUrl
            // before returning it.
            result = this.AuthorizeUrl + "?response_type=code&client_id=" +
                    this.AppKey + "&redirect_uri=" + System.Web.HttpUtility.UrlEncode(this.CallbackUrl)
                    + "&" + this.BuildOtherParams(add);

            _tokenSessionUrl = result;

            return result;
        }

        #endregion

        #region 获取AccessToken

        /// <summary>
        /// 由AuthorizationCode获取AccessToken；成功时, 页面会跳转为CallBack.aspx?code=xxxxxxx.
        /// </summary>
        /// <param name="code">认证码</param>
        /// <returns>AccessToken</returns>
        public override AccessToken GetAccessTokenByAuthorizationCode(string code)
        {
            // The exchange posts client_id, client_secret, grant_type=authorization_code, the
            // encoded redirect_uri and the code to the fixed api.weibo.com/oauth2/access_token
            // address. The redirect_uri is built from the same CallbackUrl used in the authorize
            // URL, so both requests name the same address.
            Dictionary<string, string> parameters = new Dictionary<string, string>();
            parameters.Add("client_id", AppKey);
            parameters.Add("client_secret", AppSecret);
            parameters.Add("grant_type", "authorization_code");
            parameters.Add("redirect_uri", System.Web.HttpUtility.UrlEncode(this.CallbackUrl));
            parameters.Add("code", code);
            string strResult = HttpRequest("https://api.weibo.com/oauth2/access_token", PostDataType.Normal, parameters);

            //判断是否需要验证码
            TokenResult token = TokenResult.ConvertToTokenResult(strResult);
            // A non-empty url in the response means another verification step comes first. After
            // that step the exchange is posted again, and Token is built from the second response.
            if (!string.IsNullOrEmpty(token.url))
            {
                this.VerifierAccessToken(token.url);
                strResult = HttpRequest("https://api.weibo.com/oauth2/access_token", PostDataType.Normal, parameters);
            }
            // Token is set from the final reply, and the same object is returned, so callers and
            // later requests share one token.
            Token = new AccessToken(strResult);

            return Token;
        }


        /// <summary>
        /// 用户名密码方式获取AccessToken；成功时页面跳转为CallBack.aspx?access_token=xxxxxxxx&expire_in=xxxxx
        /// </summary>
        /// <param name="passport">用户名</param>
        /// <param name="password">密码</param>
        /// <returns>AccessToken</returns>
        public override AccessToken GetAccessTokenByPassword(string passport, string password)
        {
            AccessToken result;

            // The passport, the password and the current Ticket go through GetAccessToken as
            // GivenAccessInfo, which also stores the resulting token in Token.
            Dictionary<string, string> parameters = new Dictionary<string, string>();
            parameters.Add("use_ticket", "1");
            parameters.Add("ssosimplelogin", "1");
            parameters.Add("userid", passport);
            parameters.Add("passwd", password);
            parameters.Add("ticket", this.Ticket);
            result = this.GetAccessToken(AuthType.GivenAccessInfo, parameters);

            return result;
        }

        /// <summary>
        /// 验证Token
        /// </summary>
        public virtual TokenResult VerifierAccessToken()
        {
            // This overload reads this.Token.Value, so Token must be set before calling it; the
            // string overload below sends an empty access_token when Token is null.
            Dictionary<string, string> parameters = new Dictionary<string, string>();
            parameters.Add("client_id", AppKey);
            parameters.Add("client_secret", AppSecret);
            parameters.Add("grant_type", "authorization_code");
            parameters.Add("redirect_uri", System.Web.HttpUtility.UrlEncode(this.CallbackUrl));
            // code is sent empty, so this request carries the current access token instead of an
            // authorization code.
            parameters.Add("code", string.Empty);
            parameters.Add("access_token", this.Token.Value);
            string strResult = HttpRequest("https://api.weibo.com/oauth2/access_token", PostDataType.Normal, parameters);

            //判断是否需要验证码
            return TokenResult.ConvertToTokenResult(strResult);
        }

        /// <summary>
        /// Posts the same fields as the no-argument overload to the given url.
        /// GetAccessTokenByAuthorizationCode and GetAccessToken call it with the url read from a
        /// token reply.
        /// </summary>
        public virtual TokenResult VerifierAccessToken(string url)
        {
            Dictionary<string, string> parameters = new Dictionary<string, string>();
            parameters.Add("client_id", AppKey);
            parameters.Add("client_secret", AppSecret);
            parameters.Add("grant_type", "authorization_code");
            parameters.Add("redirect_uri", System.Web.HttpUtility.UrlEncode(this.CallbackUrl));
            parameters.Add("code", string.Empty);
            parameters.Add("access_token", this.Token != null ? this.Token.Value : string.Empty);
            string strResult = HttpRequest(url, PostDataType.Normal, parameters);

            return TokenResult.ConvertToTokenResult(strResult);
        }

        /// <summary>
        /// 由refresh Token获取AccessToken；成功时, 页面会跳转为CallBack.aspx?access_token=xxxxx&refresh_token=xxxxx.
        /// </summary>
        /// <param name="refreshToken">未实现</param>
        /// <returns>AccessToken</returns>
        public virtual AccessToken GetAccessTokenByRefreshToken(string refreshToken)
        {
            return null;
        }

        /// <summary>
        /// 由signed request获取AccessToken；此方法非常适合Canvas类型应用
        /// 因为Canvas URL只有在初次加载时是POST请求， 此后的请求都是GET请求
        /// 也就无法再使用authorization code获取Access token了.
        /// 警告: 请一定不要把"CanvasPage?state=XXXXX &code=CODE"这URL告诉其他人，
        /// 此code可以换取到用户的Access Token
        /// </summary>
        /// <param name="signedRequest">由"code"和"st"拼凑而成的字符串,竖线字符在拼凑时需进行URL编码</param>
        /// <returns>AccessToken</returns>
        public virtual AccessToken GetAccessTokenBySignedRequest(string signedRequest)
        {
            return null;
        }

        /// <summary>
        /// Only GivenAccessInfo makes requests. ClientCredential breaks out of the switch and any
        /// other type falls through, so both end with null and leave Token as it was.
        /// </summary>
        internal virtual AccessToken GetAccessToken(AuthType type, Dictionary<string, string> parameters)
        {
            string strResult;
            string strTemp;

            switch (type)
            {
                case AuthType.ClientCredential:
                    {
                        //暂时不支持
                        break;
                    }

                case AuthType.GivenAccessInfo:
                    {
                        //判断是否需要验证码
                        strTemp = HttpRequest("https://login.sina.com.cn/sso/login.php?client=ssologin.js(v1.4.2)", PostDataType.Normal, parameters);
                        strResult = HttpRequest("https://api.weibo.com/oauth2/authorize", PostDataType.Normal, parameters, false);

                        TokenResult token = TokenResult.ConvertToTokenResult(strResult);
                        // A url in the reply triggers VerifierAccessToken on that address. The
                        // authorize post is then repeated, and its reply replaces strResult.
                        if (!string.IsNullOrEmpty(token.url))
                        {
                            this.VerifierAccessToken(token.url);
                            strResult = HttpRequest("https://api.weibo.com/oauth2/authorize", PostDataType.Normal, parameters, true);
                        }
                        // Token and the returned value are two AccessToken objects parsed from the
                        // same string, so a later change to one does not reach the other.
                        Token = new AccessToken(strResult);


                        return new AccessToken(strResult);
                    }
            }

            return null;
        }

        /// <summary>
        /// 实现客户端登录sina微博的应用
        /// </summary>
        /// <param name="passport">邮箱</param>
        /// <param name="password">密码</param>
        /// <returns>自动登录结果,成功为true,失败为false</returns>
        public virtual bool ClientLogin(string passport, string password)
        {
            // Only the flag is set here; afterwards GetAuthorizeURL takes its client-login branch.
            this.IsClientLogin = true;
            return true;
        }

        #endregion
    }
}
