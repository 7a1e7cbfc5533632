/*
 * Client subclass whose Http override converts each WeiboParameter into a QParameter and passes
 * the verb name, the URL that BuildUrl makes from the command, and that list to WebRequest,
 * returning the raw response text. SendMessage needs an access token, then posts to "t/add_ht" the
 * text, the app key, the token fields and, when an image is given, its URL-encoded Base64 form,
 * and reports the outcome as a boolean.
 */
using System;
using System.IO;
using System.Net;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 腾讯微博客户端
    /// </summary>
    public class ClientTecent : ClientBase
    {
        //客户端类型
        public override ClientType Type
        {
            get { return ClientType.Tecent; }
        }

        //请求URL
        protected override string BASE_URL
        {
            get { return "http://open.t.qq.com/api/"; }
        }

        protected override string Http(string command, WebMethod method, params WeiboParameter[] parameters)
        {
            string strUrl = BuildUrl(command);

            List<QParameter> nParameters = new List<QParameter>();

            foreach (WeiboParameter item in parameters)
            {
                nParameters.Add(new QParameter(item.Key, item.Value));
            }

            // method.ToString() gives the enum member name, for example "POST" for WebMethod.POST.
            string json = this.WebRequest(method.ToString(), strUrl, nParameters);

            return json;
        }

        #region 必须要实现的抽象方法

        //发送一条带图片微博
        public override bool SendMessage(string strText, Image imgPicture, float latitude, float longitude)
        {
            string strError;

            //如果是空令牌，不允许进行操作
            if (this.mAccessToken == null)
            {
                strError = "access token不能为空";
                return false;
            }

            MemoryStream fs = new MemoryStream();

            if (imgPicture != null)
            {
                imgPicture.Save(fs, ImageFormat.Png);
            }

            string url = BuildUrl("t/add_ht");

            try
            {
                // The reply is not inspected: getting back without an exception counts as success,
                // and any exception becomes false. Without an image the last argument is an empty
                // string.
                string xml = this.WebRequest(this.Http(WebMethod.POST, url,
                    "&format=xml",
                    "&content=" + UrlEncode(strText),
                    "&clientip=127.0.0.1",
                    "&oauth_consumer_key=" + this.AppKey,
                    "&oauth_version=2.a",
                    "&openid=" + this.mAccessToken.UID,
                    "&openkey=" + this.mAccessToken.Token,
                    imgPicture != null ? "&pic=" + UrlEncode(ConvertImageToBase64Str(imgPicture)) : ""));

                return true;
            }
            catch (Exception ex)
            {
                strError = ex.Message;
                return false;
            }
        }

        #endregion
    }
}
