using System;
using System.IO;
using System.Net;
using System.Text;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>The account server calls the user object makes for its country and its advertisements.</summary>
    public static class AirInterface
    {
        private static string Get(string strUrl)
        {
            using (WebClient client = new WebClient())
            {
                client.Encoding = Encoding.UTF8;
                return client.DownloadString(strUrl);
            }
        }

        /// <summary>The country of this PC as the server sees it: {"country": "…"}.</summary>
        public static bool GetCountry(out string strCountry)
        {
            strCountry = string.Empty;
            try
            {
                JsonObject reply = JsonParser.ParseString(Get(AirSetting.GetServerSetting(AirSetting.UrlAdvertisement + "?action=get_country", "url_get_country")));
                strCountry = JsonGetValue.GetJsonString(reply, "country");
                return !string.IsNullOrEmpty(strCountry);
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>Fetches the advertisement reply into AirModel.Instance.BrCRZFTigpl.</summary>
        public static bool GetAdvertise()
        {
            return LoadIntoModel(AirSetting.UrlAdvertisement);
        }

        /// <summary>Fetches the storage reply into AirModel.Instance.BrCRZFTigpl.</summary>
        public static bool GetStorage()
        {
            return LoadIntoModel(AirSetting.GetServerSetting(AirSetting.UrlAdvertisement + "?action=storage", "url_storage_config"));
        }

        private static bool LoadIntoModel(string strUrl)
        {
            try
            {
                AirModel.Instance.BrCRZFTigpl = JsonParser.ParseString(Get(strUrl));
                return AirModel.Instance.BrCRZFTigpl != null;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
