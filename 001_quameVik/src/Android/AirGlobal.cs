using System;
using System.IO;
using System.IO.Compression;
using System.Text;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// Values and helpers shared by the server requests of the remote-support and market servers:
    /// their addresses (from the server settings), URL forming, the user agent, gzip replies, and
    /// the server-error event.
    /// </summary>
    public static class AirGlobal
    {
        public const string HttpsPrefix = "https://";

        /// <summary>Marker in a URL that is replaced by this client's platform number.</summary>
        public const string TagPlatform = "{platform}";

        /// <summary>This client's platform number on the servers.</summary>
        public static int _intPlatform = 1;

        /// <summary>Address of the market server; {0} is the path.</summary>
        public static string MarketServer
        {
            get { return AirSetting.GetServerSetting("https://market.remotedesk.example/{0}", @"market_server"); }
        }

        /// <summary>Address of the remote-support server; {0} is the path.</summary>
        public static string RemoteSupportServer
        {
            get { return AirSetting.GetServerSetting("https://rs.remotedesk.example/{0}", @"remote_support_server"); }
        }

        /// <summary>Host of the object storage, put in front of a storage path.</summary>
        public static string DomainS3
        {
            get { return AirSetting.GetServerSetting("s3.remotedesk.example/", @"domain_s3"); }
        }

        /// <summary>Host of the object storage's web front, put in front of a storage path.</summary>
        public static string DomainS3Www
        {
            get { return AirSetting.GetServerSetting("www.s3.remotedesk.example/", @"domain_s3_www"); }
        }

        public static string ErrMsgService = "Service error.";

        public static string SpPostCxbInfoUserAgent
        {
            get { return Application.ProductName + "/" + Application.ProductVersion; }
        }

        /// <summary>Raised for each server error (intEvent is an EventName).</summary>
        public static event Action<object, int, string, object, object, AirServerRequestErrorArgs> ServerEvent;

        public static void AirEventHandler(object sender, int intEvent, string strMsg, object objArg1, object objArg2, AirServerRequestErrorArgs err)
        {
            var handler = ServerEvent;
            if (handler != null)
                handler(sender, intEvent, strMsg, objArg1, objArg2, err);
        }

        /// <summary>A full URL: the https prefix when it has no scheme, the platform marker replaced.</summary>
        public static string FormatUrl(string strUrl)
        {
            if (string.IsNullOrEmpty(strUrl))
                return strUrl;
            if (!strUrl.StartsWith("http://", StringComparison.OrdinalIgnoreCase) && !strUrl.StartsWith(HttpsPrefix, StringComparison.OrdinalIgnoreCase))
                strUrl = HttpsPrefix + strUrl;
            return strUrl.Replace(TagPlatform, _intPlatform.ToString());
        }

        public static string ToBase64(string strValue)
        {
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(strValue ?? string.Empty));
        }

        /// <summary>Unpacks a gzip reply; the result is positioned at its start.</summary>
        public static MemoryStream Decompress(MemoryStream msSource)
        {
            msSource.Position = 0;
            MemoryStream msResult = new MemoryStream();
            using (GZipStream gz = new GZipStream(msSource, CompressionMode.Decompress, true))
            {
                gz.CopyTo(msResult);
            }
            msResult.Position = 0;
            return msResult;
        }
    }
}
