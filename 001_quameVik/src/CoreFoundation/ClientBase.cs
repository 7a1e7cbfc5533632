using System;
using System.Collections.Generic;
using System.Text;
using System.Drawing;
using System.Drawing.Imaging;
using System.Web;
using System.Net;
using System.IO;
using InTheHand.Net.Bluetooth;
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base class for the Weibo client.
    /// </summary>
    public abstract class ClientBase
    {
        protected OAuthBase mOAuth;

        /// <summary>
        /// Internal base URL of API.
        /// </summary>
        protected abstract string BASE_URL { get; }

        /// <summary>
        /// Weibo site type.
        /// </summary>
        public abstract ClientType Type { get; }


        /// <summary>
        /// Send message with picture.
        /// </summary>
        /// <param name="strText">Text message.</param>
        /// <param name="imgPicture">Image.</param>
        /// <param name="latitude">Latitude.</param>
        /// <param name="longitude">Longitude.</param>
        /// <returns>False if it is failed, otherwise true.</returns>
        public abstract bool SendMessage(string strText, Image imgPicture,
            float latitude, float longitude);

        /// <summary>
        /// OAuth module to control the Weibo client.
        /// </summary>
        public OAuthBase OAuth
        {
            get
            {
                return mOAuth;
            }
        }

        /// <summary>
        /// Create a new instance to control the Weibo client.
        /// </summary>
        /// <param name="oauth">An OAuth module used to control the Weibo client.</param>
        public ClientBase(OAuthBase oauth)
        {
            mOAuth = oauth;
        }

        /// <summary>
        /// Post command to the Weibo client.
        /// </summary>
        /// <param name="command">The command to process.</param>
        /// <param name="parameters">Listing parameters.</param>
        /// <returns>The result given by the server.</returns>
        protected string PostCommand(string command,
            IEnumerable<KeyValuePair<string, object>> parameters)
        {
            List<WeiboParameter> weiboparam = new List<WeiboParameter>();
            foreach (KeyValuePair<string, object> temp in parameters)
            {
                weiboparam.Add(new WeiboParameter(temp.Key, temp.Value.ToString()));
            }
            return Http(command, WebMethod.Post, weiboparam.ToArray());
        }

        /// <summary>
        /// Post command to the Weibo client.
        /// </summary>
        /// <param name="command">The command to process.</param>
        /// <param name="parameters">Listing parameters.</param>
        /// <returns>The result given by the server.</returns>
        protected string PostCommand(string command, params WeiboParameter[] parameters)
        {
            return Http(command, WebMethod.Post, parameters);
        }


        /// <summary>
        /// Get command to the Weibo client.
        /// </summary>
        /// <param name="command">The command to process.</param>
        /// <param name="parameters">Listing parameters.</param>
        /// <returns>The result given by the server.</returns>
        protected string GetCommand(string command, params WeiboParameter[] parameters)
        {
            return Http(command, WebMethod.Get, parameters);
        }

        /// <summary>
        /// Get command to the Weibo client.
        /// </summary>
        /// <param name="command">The command to process.</param>
        /// <param name="parameters">Listing parameters.</param>
        /// <returns>The result given by the server.</returns>
        protected string GetCommand(string command,
            IEnumerable<KeyValuePair<string, object>> parameters)
        {
            List<WeiboParameter> weiboparam = new List<WeiboParameter>();
            foreach (KeyValuePair<string, object> temp in parameters)
            {
                weiboparam.Add(new WeiboParameter(temp.Key, temp.Value.ToString()));
            }
            return Http(command, WebMethod.Get, weiboparam.ToArray());
        }

        /// <summary>
        /// Post text message to the Weibo client.
        /// </summary>
        /// <param name="strText">Text message.</param>
        /// <returns>If failed return false, otherwise true.</returns>
        public bool SendMessage(string strText)
        {
            // 1000 is the marker for "no location" that both clients check.
            return SendMessage(strText, null, 1000, 1000);
        }

        /// <summary>
        /// Post text message with image message to the Weibo client.
        /// </summary>
        /// <param name="strText">Text message.</param>
        /// <param name="imgPicture">Image message.</param>
        /// <returns>If failed return false, otherwise true.</returns>
        public bool SendMessage(string strText, Image imgPicture)
        {
            return SendMessage(strText, imgPicture, 1000, 1000);
        }

        /// <summary>
        /// Get access to the Weibo client.
        /// </summary>
        /// <param name="command">The command you need to process.</param>
        /// <param name="method">Get or Post</param>
        /// <param name="parameters">Listing the parameters.</param>
        protected virtual string Http(string command, WebMethod method,
            params WeiboParameter[] parameters)
        {
            List<WeiboParameter> li = new List<WeiboParameter>();
            if (parameters != null)
                li.AddRange(parameters);
            // Token, secret, version, key, nonce and timestamp are appended to every call, then
            // the list is sorted so the order is the same for any input order.
            li.Add(new WeiboParameter(OAuthBase.TOKEN, mOAuth.AccessToken));
            li.Add(new WeiboParameter(OAuthBase.TOKEN_SECRET, mOAuth.AccessTokenSecret));
            li.Add(new WeiboParameter(OAuthBase.OAUTH_VERSION, OAuthBase.VERSION));
            li.Add(new WeiboParameter(OAuthBase.CONSUMER_KEY, mOAuth.ConsumerKey));
            li.Add(new WeiboParameter(OAuthBase.NONCE, mOAuth.GenerateNonce()));
            string tstr = mOAuth.GenerateTimestamp();
            li.Add(new WeiboParameter(OAuthBase.TIMESTAMP, tstr));
            li.Sort(new WeiboParameter.Comparer());
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(BASE_URL + command + ".json");
            request.Method = method == WebMethod.Get ? "GET" : "POST";
            request.UserAgent = OAuthBase.USER_AGENT;
            // Turns off Expect: 100-continue so the body goes in the same exchange.
            request.ServicePoint.Expect100Continue = false;
            if (method == WebMethod.Post)
            {
                request.ContentType = OAuthBase.FORMENCODE;
                string postparam = "";
                foreach (WeiboParameter item in li)
                {
                    // Each field goes into the form body and, unless it holds a line break, into a
                    // request header under the same name, including the token secret.
                    postparam += item.Name + "=" + HttpUtility.UrlEncode(item.Value);
                    postparam += "&";
                    if (item.Value.IndexOf('\r') < 0 && item.Value.IndexOf('\n') < 0)
                        request.Headers.Add(item.Name, item.Value);
                }
                // Removes the trailing '&'; the list is never empty here because OAuth fields were
                // added.
                byte[] bs = Encoding.UTF8.GetBytes(postparam.Substring(0, postparam.Length - 1));

                request.ContentLength = bs.Length;

                // The request stream is not closed before GetResponse is called.
                Stream reqStream = request.GetRequestStream();

                reqStream.Write(bs, 0, bs.Length);
            }
            // Any HTTP error status throws WebException from GetResponse, and the callers below
            // rely on that to return false.
            using (StreamReader reader = new StreamReader(request.GetResponse().GetResponseStream()))
                return reader.ReadToEnd();
        }

        /// <summary>
        /// Check if the access token and access token user are valid.
        /// </summary>
        /// <returns>False if failed. Otherwise true.</returns>
        public virtual bool GetUserInfo()
        {
            try
            {
                // Only whether the call throws matters; the response body is ignored.
                GetCommand("account/verify_credentials");
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
