/*
 * Sina client that keeps the shared OAuth request path of ClientBase and adds posting and an
 * account check. SendMessage sends a picture through AsiSoft.Weibo.UploadPhoto with all four OAuth
 * credentials, and plain text through statuses/update. GetUserInfo verifies the credentials and
 * copies id, screen name and avatar URL from the JSON reply. Any exception makes both return
 * false.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using CoreTag;
using InTheHand.Net.Bluetooth;
using System.Web;


namespace quameVik.CoreFoundation
{
    /// <summary>
    /// http://open.t.sina.com.cn/wiki/index.php/%E5%BE%AE%E5%8D%9AAPI
    /// </summary>
    public partial class ClientSina : ClientBase
    {
        public override ClientType Type { get { return ClientType.Sina; } }

        protected override string BASE_URL
        {
            get { return OAuthBase.SINA_BASE; }
        }

        protected override string Http(string command, WebMethod method, params WeiboParameter[] parameters)
        {
            // Passes straight to ClientBase.Http, which appends the OAuth fields, sorts them and
            // sends the request.
            return base.Http(command, method, parameters);
        }


        public override bool SendMessage(string strText, Image imgPicture, float latitude, float longitude)
        {
            try
            {
                if (imgPicture != null)
                {
                    AsiSoft.Weibo asi = new AsiSoft.Weibo();
                    string Result = asi.UploadPhoto(mOAuth.AccessToken, mOAuth.AccessTokenSecret,
                        mOAuth.ConsumerKey, mOAuth.ConsumerSecret,
                        strText, imgPicture);
                    // The upload reply goes through GetTheLink; the method returns true whenever
                    // no exception occurs.
                    Result = GetTheLink(Result);
                    return true;
                }
                else
                {
                    // 1000 is the no-location value the ClientBase overloads pass, so lat and long
                    // are sent only when both differ from it.
                    if (latitude == 1000 || longitude == 1000)
                        PostCommand("statuses/update", new WeiboParameter("status", strText));
                    else
                        PostCommand("statuses/update", new WeiboParameter("status", strText),
                            new WeiboParameter("lat", latitude.ToString()),
                            new WeiboParameter("long", longitude.ToString()));
                    return true;
                }
            }
            catch
            {
                return false;
            }
        }

        public override bool GetUserInfo()
        {
            try
            {
                // The three fields are assigned in order from the parsed reply; a failed request,
                // parse or lookup lands in the catch and returns false.
                JsonValue jsonObject = JsonObject.Parse(GetCommand("account/verify_credentials"));

                this.UserID = jsonObject["id"];
                this.UserName = jsonObject["screen_name"];
                this.UserHead = jsonObject["profile_image_url"];

                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
