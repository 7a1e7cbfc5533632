/*
 * OAuthBase subclass with fixed app credentials, its own authorize URL, a helper that only builds
 * the code-exchange URL without sending it, and a multipart builder that keeps image parts only.
 * It keeps the base request flow, so POST bodies still go through CreateWebRequest, which now
 * calls this BuildPostData.
 */
using System;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    public class OAuthFacebook : OAuthBase
    {
        public override string AppKey
        {
            get { return "YOUR_FACEBOOK_APP_ID"; }
        }

        public override string AppSecret
        {
            get { return "YOUR_FACEBOOK_APP_SECRET"; }
        }

        public override string GetAuthorizeURL()
        {
            // Unlike the base version, display is "popup" and a scope list is appended; all values
            // go in unencoded.
            return string.Format("{0}?redirect_uri={1}&display={2}&client_id={3}&scope=email,user_photos,publish_actions", this.AuthorizeUrl, this.CallbackUrl, "popup", this.AppKey);
        }

        public string GetCodeUrl(string code)
        {
            // Only the secret and the code are escaped; a null code is formatted as nothing,
            // leaving "code=" empty.
            return string.Format("{0}?client_secret={1}&redirect_uri={2}&client_id={3}&code={4}", this.AccessTokenUrl, Uri.EscapeDataString(this.AppSecret), this.CallbackUrl, this.AppKey, code == null ? null : Uri.EscapeDataString(code));
        }

        protected override byte[] BuildPostData(string strBoundary, params WeiboParameter[] parameters)
        {
            MemoryStream memoryStream = null;

            try
            {
                memoryStream = new MemoryStream();

                for (int i = 0; i < parameters.Length; i++)
                {
                    // Text parameters are dropped: only Image parameters whose file exists reach
                    // the body, so a request with only text parameters carries just the closing
                    // boundary.
                    if (parameters[i].Type == WeiboConstant.WeiboParameterType.Image)
                    {
                        if (!File.Exists(parameters[i].Value))
                        {
                            continue;
                        }

                        // Boundary line and part headers are written in one piece, and every file
                        // is named "image.png" whatever its real name or format.
                        byte[] bytesHeader = Encoding.UTF8.GetBytes("--" + strBoundary + "\r\n" + "Content-Disposition: form-data; name=\"" + parameters[i].Key + "\"; filename=\"image.png\"\r\n" + "Content-Type: application/octet-stream\r\n\r\n");
                        memoryStream.Write(bytesHeader, 0, bytesHeader.Length);

                        byte[] bytesFile = File.ReadAllBytes(parameters[i].Value);
                        memoryStream.Write(bytesFile, 0, bytesFile.Length);

                        byte[] bytesNewLine = Encoding.UTF8.GetBytes("\r\n");
                        memoryStream.Write(bytesNewLine, 0, bytesNewLine.Length);
                    }
                }

                byte[] bytesEnd = Encoding.UTF8.GetBytes("--" + strBoundary + "--\r\n");
                memoryStream.Write(bytesEnd, 0, bytesEnd.Length);

                byte[] array = memoryStream.ToArray();
                memoryStream.Close();
                memoryStream = null;
                return array;
            }
            catch (Exception)
            {
                // On failure null comes back and the request goes out with no body, as in the base
                // class.
                return null;
            }
        }
    }
}
