/*
 * Plain data holders for the request and access token stages: public fields only, no logic;
 * AccessToken is also the type the base class's token methods fill from JSON.
 */
namespace quameVik.CoreFoundation
{
    public class RequestToken
    {
        public bool OAuthCallbackConfirmed;

        public string Token;

        public string TokenSecret;

        public string Code;

        public string OpenKey;

        public string OpenID;
    }

    public class AccessToken
    {
        public string Token;

        public string TokenSecret;

        public string UID;

        public string RefreshToken;

        public string ExpireDate;

        public string Name;

        public string NickName;
    }
}
