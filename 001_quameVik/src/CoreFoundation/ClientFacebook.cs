/*
 * Posts Facebook status updates through a signed REST-style call, overriding the shared Http path
 * rather than using the OAuth parameter set of ClientBase. Http gathers the caller's parameters
 * plus token, key, call id, version, format, method name and session secret, sorts them and hashes
 * their concatenation into a signature. It then drops the secret and sends the rest. SendMessage
 * and GetUserInfo reach Http through the base PostCommand and GetCommand helpers and turn any
 * exception into false.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Web;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Facebook.http://wiki.developers.facebook.com/index.php/Status.set
    /// </summary>
    public class ClientFacebook : ClientBase
    {
        public override ClientType Type { get { return ClientType.Facebook; } }

        protected override string BASE_URL
        {
            get { return OAuthBase.FACEBOOK_BASE; }
        }

        /// <summary>
        /// The session secret enters the checksum but never the request; signature and timestamp
        /// are added after sorting and signing, so the timestamp is not covered by the checksum and
        /// both sit at the end of the form body.
        /// </summary>
        protected override string Http(string command, WebMethod method, params WeiboParameter[] parameters)
        {
            List<WeiboParameter> li = new List<WeiboParameter>();
            if (parameters != null)
                li.AddRange(parameters);
            li.Add(new WeiboParameter(OAuthBase.TOKEN, mOAuth.AccessToken));
            li.Add(new WeiboParameter(OAuthBase.API_KEY, mOAuth.ConsumerKey));
            // Uses the current tick count so each call carries a different id, unless two calls
            // fall in the same tick.
            li.Add(new WeiboParameter("call_id", DateTime.Now.Ticks.ToString()));
            li.Add(new WeiboParameter("v", "1.0"));
            li.Add(new WeiboParameter("format", "JSON"));
            // A command such as "status/setStatus" becomes the method name "status.setStatus";
            // commands that already use dots pass through unchanged.
            li.Add(new WeiboParameter("method", command.Replace('/', '.')));
            li.Add(new WeiboParameter(OAuthBase.SESSION_SECRET, mOAuth.AccessTokenSecret));
            li.Sort(new WeiboParameter.Comparer());

            // Pairs are joined with no separator in the comparer's order, so a=1 followed by b=2
            // gives "a=1b=2" before hashing.
            string checksum = "";
            foreach (WeiboParameter item in li)
                checksum += item.Name + "=" + item.Value;
            checksum = OAuthBase.GenerateSignature(checksum);

            // Removes the session secret after signing so it is not sent.
            li.RemoveAll(delegate(WeiboParameter p) { return p.Name == OAuthBase.SESSION_SECRET; });
            li.Add(new WeiboParameter(OAuthBase.SIGNATURE, checksum));
            li.Add(new WeiboParameter(OAuthBase.TIMESTAMP, mOAuth.GenerateTimestamp()));

            // For the command "status.setStatus" the URL is BASE_URL followed by
            // "method/status.setStatus.json".
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(BASE_URL + "method/" + command.Replace('/', '.') + ".json");
            request.Method = method == WebMethod.Get ? "GET" : "POST";
            request.UserAgent = OAuthBase.USER_AGENT;
            // Sends the body right after the headers instead of first waiting for a 100 Continue
            // reply.
            request.ServicePoint.Expect100Continue = false;
            if (method == WebMethod.Post)
            {
                request.ContentType = OAuthBase.FORMENCODE;
                string postparam = "";
                foreach (WeiboParameter item in li)
                {
                    postparam += item.Name + "=" + HttpUtility.UrlEncode(item.Value);
                    postparam += "&";
                    // Header values may not contain line breaks, so such values travel only in the
                    // body.
                    if (item.Value.IndexOf('\r') < 0 && item.Value.IndexOf('\n') < 0)
                        request.Headers.Add(item.Name, item.Value);
                }
                // Drops the trailing '&'; the list is never empty here because Http always adds
                // its own fields.
                byte[] bs = Encoding.UTF8.GetBytes(postparam.Substring(0, postparam.Length - 1));
                request.ContentLength = bs.Length;
                Stream reqStream = request.GetRequestStream();
                reqStream.Write(bs, 0, bs.Length);
            }
            using (StreamReader reader = new StreamReader(request.GetResponse().GetResponseStream()))
                return reader.ReadToEnd();
        }

        public override bool SendMessage(string strText, Image imgPicture, float latitude, float longitude)
        {
            try
            {
                // Pictures are not uploaded; a call with an image returns false without making any
                // request.
                if (imgPicture != null)
                {
                    return false;
                }
                else
                {
                    // The raw text is sent on both branches; form encoding encodes it once.
                    string strTemp = System.Web.HttpUtility.UrlEncode(strText);
                    string strResult = string.Empty;
                    // 1000 marks a missing coordinate; the ClientBase overloads without a location
                    // pass 1000 for both, so SendMessage("hi") posts only status=hi.
                    if (latitude == 1000 || longitude == 1000)
                        strResult = PostCommand("status.setStatus", new WeiboParameter("status", strText));
                    else
                        strResult = PostCommand("status.setStatus", new WeiboParameter("quick_mode", "1"),
                            new WeiboParameter("lat", latitude.ToString()),
                            new WeiboParameter("long", longitude.ToString()),
                            new WeiboParameter("status", strText));
                    // The server reply is not inspected; success means only that no exception was
                    // thrown.
                    return true;
                }
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// 检查授权的用户状态是否可用
        /// </summary>
        /// <returns></returns>
        public override bool GetUserInfo()
        {
            try
            {
                // Succeeds when the request completes without an exception; the reply body is
                // discarded.
                GetCommand("account.getUserInfo", new[]
					                                      	{
					                                      		new WeiboParameter("fields", "name")
					                                      	});
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
