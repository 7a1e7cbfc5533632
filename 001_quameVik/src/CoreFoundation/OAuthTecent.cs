/*
 * Runs Tencent QQ OAuth 2 sign-in on top of OAuthBase. GetAuthorizeURL sends the user to
 * graph.qq.com with the fixed AppKey and CallbackUrl, and the returned code goes to
 * GetAccessTokenByAuthorizationCode. That method stores the parsed token in the shared Token,
 * loads the open id and raises the token-renew event. BuildPostData writes multipart parts as
 * UTF-8.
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
    /// 实现腾讯开放平台的OAuth认证操作(OAuth v2)
    /// </summary>
    public class OAuthTecent : OAuthBase
    {
        #region constructor
        /// <summary>
        /// 构造函数
        /// </summary>
        public OAuthTecent()
        {

        }

        #endregion

        #region 私有(protected)变量

        /// <summary>
        /// Application 的 AppKey,根据实际申请应用填写
        /// </summary>
        public override string AppKey
        {
            get
            {
                return "YOUR_TENCENT_APP_KEY";
            }
        }

        /// <summary>
        /// Application 的 AppSecret,根据实际申请应用填写
        /// </summary>
        public override string AppSecret
        {
            get
            {
                return "YOUR_TENCENT_APP_SECRET";
            }
        }


        /// <summary>
        /// 跳转的url,防止根据实际应用填写,要与应用中设置的回调一致
        /// </summary>
        public override string CallbackUrl
        {
            get
            {
                return "http://demo.example/Default.aspx";
            }
        }


        #endregion

        #region 虚方法

        /// <summary>
        /// Lays out each non-pic parameter as a multipart part in the same shape as the Sina
        /// version. Here every part opens with OAuthBase.Boundary, no closing boundary is appended,
        /// and the text is encoded as UTF-8.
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
                    // Parts after the first are preceded by webSeparator. For a=1 and b=2 the text
                    // is Boundary, sep, Content_Disposition form-data; name="a" + Quote, sep, sep,
                    // 1, then sep and the same layout for b.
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

        #endregion

        #region 实现虚方法

        /// <summary>
        /// 获取AuthorisationURL
        /// </summary>
        /// <returns>AuthorisationURL</returns>
        public override string GetAuthorizeURL()
        {
            // display=mobile is the only extra query parameter; BuildOtherParams appends it after
            // redirect_uri.
            List<WeiboParameter> add = new List<WeiboParameter>()
            {
                new WeiboParameter("display","mobile")
            };

            // Uri.EscapeDataString encodes the callback with upper-case hex and %20 for spaces.
            // That differs from the HttpUtility.UrlEncode form sent as redirect_uri in the token
            // request.
            return "https://graph.qq.com/oauth2.0/authorize?response_type=code&client_id="
                + AppKey + "&redirect_uri=" + Uri.EscapeDataString(this.CallbackUrl)
                +"&"+this.BuildOtherParams(add);
        }

        /// <summary>
        /// 由AuthorizationCode获取AccessToken；成功时, 页面会跳转为CallBack.aspx?code=xxxxxxx.
        /// </summary>
        /// <param name="code">认证码</param>
        /// <returns>AccessToken</returns>
        public override AccessToken GetAccessTokenByAuthorizationCode(string code)
        {
            Dictionary<string, string> parameters = new Dictionary<string, string>();
            parameters.Add("client_id", AppKey);
            parameters.Add("client_secret", AppSecret);
            parameters.Add("grant_type", "authorization_code");
            parameters.Add("redirect_uri", System.Web.HttpUtility.UrlEncode(this.CallbackUrl));
            parameters.Add("code", code);
            string str = HttpRequest("https://graph.qq.com/oauth2.0/token?", PostDataType.Normal, parameters, false);

            // A reply without '{' is split on '&' into name=value pieces and handed to AccessToken
            // as an array. A reply containing '{' returns null and leaves Token as it was.
            if (str.IndexOf("{") < 0)
            {
                // Token is assigned before LoadOpenIDAndClientID and RaiseTokenRenewEvent, so both
                // run with the new token already in place.
                Token = new AccessToken(str.Split('&'));

                //获取openid进一步认证
                this.LoadOpenIDAndClientID();

                RaiseTokenRenewEvent(EventArgs.Empty);

                return Token;
            }
            else
            {
                return null;
            }
        }

        #endregion
    }
}
