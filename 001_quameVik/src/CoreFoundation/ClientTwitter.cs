/*
 * Client subclass built like the other client: Http maps WeiboParameter items to QParameter items
 * and sends them through WebRequest. Both public operations first require an access token, then
 * wrap the request in a try block that turns any exception into false. SendMessage posts the
 * status text with the image as URL-encoded Base64 under "pic_url". GetUserInfo requests
 * "user/info" and copies the name, nick and head fields of the reply's "data" object into the user
 * properties.
 */
using System;
using System.IO;
using System.Net;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.CoreFoundation
{
    public class ClientTwitter : ClientBase
    {
        //客户端类型
        public override ClientType Type
        {
            get { return ClientType.Twitter; }
        }

        //请求URL
        protected override string BASE_URL
        {
            get
            {
                return "http://open.t.qq.com/api/";
            }
        }

        protected override string Http(string command, WebMethod method, params WeiboParameter[] parameters)
        {
            string strUrl = BuildUrl(command);

            List<QParameter> nParameters = new List<QParameter>();
 
            foreach (WeiboParameter item in parameters)
            {
                nParameters.Add(new QParameter(item.Key, item.Value));
            }

            string json = this.WebRequest(method.ToString(), strUrl, nParameters);

            return json;
        }

        /// <summary>
        /// 发送带图片微博
        /// </summary>
        /// <returns></returns>
        public override bool SendMessage(string strText, Image imgPicture, float latitude, float longitude)
        {
            string strError;

            //如果是空令牌，不允许进行操作
            if (this.mAccessToken == null)
            {
                strError = "access token不能为空";
                return false;
            }

            // The upload address comes from StatusUrl plus "upload.json", not from BuildUrl or
            // BASE_URL.
            string url = StatusUrl + "upload.json";

            try
            {
                // The image is not checked for null here; a null image makes Save throw, which the
                // catch turns into a false result.
                MemoryStream fs = new MemoryStream();
                imgPicture.Save(fs, ImageFormat.Png);

                string json = this.WebRequest(this.Http(WebMethod.POST, url,
                    "&status=" + UrlEncode(strText),
                    "&oauth_consumer_key=" + this.AppKey, 
                    "&oauth_version=2.a",
                    "&openid=" + this.mAccessToken.UID, 
                    "&openkey=" + this.mAccessToken.Token,
                    "&pic_url=" + UrlEncode(ConvertImageToBase64Str(imgPicture))));

                // Success only means the call returned without throwing; the response JSON is
                // never parsed.
                return true;
            }
            catch (Exception ex)
            {
                strError = ex.Message;
                return false;
            }
        }

        /// <summary>
        /// 获取用户信息
        /// </summary>
        /// <returns></returns>
        public override bool GetUserInfo()
        {
            string strError;

            //如果是空令牌，不允许进行操作
            if (this.mAccessToken == null)
            {
                strError = "access token不能为空";
                return false;
            }

            string url = BASE_URL + "user/info";

            try
            {
                string json = this.WebRequest(this.Http(WebMethod.POST, url, "&format=json",
                               "&oauth_consumer_key=" + this.AppKey,
                               "&openid=" + this.mAccessToken.UID,
                               "&openkey=" + this.mAccessToken.Token));

                JsonValue jsonObject = JsonObject.Parse(json);
                // The user fields sit inside a nested "data" object, so the root is replaced by
                // that child before any field is read.
                jsonObject = jsonObject["data"];

                // The three properties are set one after another; if a later lookup throws, the
                // earlier ones keep their new values while the method returns false.
                this.UserID = jsonObject["name"];
                this.UserName = jsonObject["nick"];
                this.UserHead = jsonObject["head"];

                return true;

            }
            catch (Exception ex)
            {
                strError = ex.Message;
                return false;
            }
        }
    }
}
