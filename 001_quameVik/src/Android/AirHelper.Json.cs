using System;
using System.Web.Script.Serialization;

namespace quameVik.Android
{
    public partial class AirHelper
    {
        /// <summary>Whether the text is a JSON object or list.</summary>
        private static bool IsJsonString(string strText)
        {
            if (string.IsNullOrWhiteSpace(strText))
                return false;
            try
            {
                object value = new JavaScriptSerializer().DeserializeObject(strText);
                return value is System.Collections.IDictionary || value is object[];
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>The address of the zip package beside a web package's address.</summary>
        private static string MkZipUrl(string strUrl)
        {
            return strUrl != null && !strUrl.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) ? strUrl.TrimEnd('/') + ".zip" : strUrl;
        }
    }
}
